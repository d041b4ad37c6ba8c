' Provides a user control that shows one StepInfo at a time in PropertyGrid1 and lets the user
' edit it, create a new step, copy, paste, clear and reset it, take XML text or files by drag and
' drop, and open, append or save configuration files. The SelectedStep setter is the one path by
' which a step enters the grid: it picks the property filter, keeps a snapshot copy for Reset and
' raises the Before and After events around the change. The mbIgnoreEvents flag is raised around
' changes made in code, so those changes do not come back as UpdateStep or other caller events.
' InitControl runs once when the control is created, loads a startup configuration file and starts
' clipboard monitoring, and HandleDestroyed writes the configuration back to the user's file. The
' IStepConfiguration members forward every call to the shared StepConfiguration.Instance.
Option Strict On
Option Explicit On
Imports Esri.Apf.Windows
Imports Esri.Apf.Windows.Component
Imports Esri.Apf.Common.Logging
Imports System.Drawing.Drawing2D
Imports System.ComponentModel
Imports System.Reflection

''' <summary>
''' Makes SelectedStep the default property that a designer offers for this control.
''' </summary>
<DefaultProperty("SelectedStep")> _
Public Class StepPropertyGrid
    Implements IStepConfiguration

    Public Const EnableAutoSave As Boolean = False
    Private mbPromptToSaveChanges As Boolean
    ''' <summary>
    ''' While True, the On... raisers below still do their own work but skip RaiseEvent, and
    ''' PropertyValueChanged returns at once; it is set only around grid changes made in code.
    ''' </summary>
    Private mbIgnoreEvents As Boolean
    ''' <summary>
    ''' Filled by LoadConfigFileOnStartup from StepDesignConfig.Instance.DefaultConfigFile.
    ''' </summary>
    Private msDefaultConfigFile As String
    Private mbAutoSave As Boolean = False
    Private mbAutoSavePropertyWasSet As Boolean = False

    'Drag and drop support'
    Private mptInitial As Point
    ''' <summary>
    ''' When True, DragEnter and DragOver accept any data as Copy without checking it; MouseDown and
    ''' InitControl set it back to False.
    ''' </summary>
    Private mbDragging As Boolean
    ''' <summary>
    ''' Created in the constructor with the designer's components container. InitControl starts it
    ''' with CheckClipboardData as its test, and its ClipboardChanged event turns the two paste menu
    ''' items on or off.
    ''' </summary>
    Private WithEvents mClipboardMonitor As Esri.Apf.Windows.ClipboardMonitor
    ''' <summary>
    ''' Declared WithEvents so the BeforeEditingItem handler follows whichever step
    ''' OnAfterSelectedStepInfo last stored here.
    ''' </summary>
    Private WithEvents mpCurrentStep As StepInfo 'the option obj being displayed'
    ''' <summary>
    ''' Copy of the step taken when it was selected; ResetStep copies it back into the shown step.
    ''' It is Nothing while no step is selected.
    ''' </summary>
    Private mpResetStep As StepInfo
    Private mbStepIsNew As Boolean
    ''' <summary>
    ''' Set to 1 by InitControl and raised after each AddNewStep, so the first new step is named
    ''' with "1", the next with "2", and so on.
    ''' </summary>
    Private miNewStepCounter As Integer 'to ensure unique new step names'

    ''' <summary>
    ''' Stays empty until LocalUserConfigFile builds the path and caches it here.
    ''' </summary>
    Private msUserConfigFile As String
    Private mbLogEvents As Boolean
    ''' <summary>
    ''' Makes InitControl run only once, even if OnCreateControl fires again.
    ''' </summary>
    Private mbInitControl As Boolean
    ''' <summary>
    ''' Once True, LoadConfigFileOnStartup returns True at once without reading any file.
    ''' </summary>
    Private mbConfigFileWasLoaded As Boolean
    Private mbRunningInArcmap As Boolean
    ''' <summary>
    ''' HandleKeyEvent does nothing unless this is True. Setting RunningInArcmap to True also sets
    ''' it, but setting RunningInArcmap to False does not clear it.
    ''' </summary>
    Private mbHandleShortCutKeysManually As Boolean
    ''' <summary>
    ''' Nothing until Host is set. Where it is Nothing, the code assumes edit templates are in use
    ''' and classic snapping is off.
    ''' </summary>
    Private mHost As ITaskAssistantControlHost

#Region "PropertyGrid Custom Events"
    'custom events for Caller'
    Public Event InitStepDesigner(ByVal sender As Object, ByVal e As EventArgs)
    'Note: In some cases the Old and New selected objects will be the same during this event.'
    Public Event BeforeSelectedStepInfo(ByVal sender As Object, ByVal e As StepEventArgs)
    ''' <summary>
    ''' Raised at the end of the SelectedStep setter, after the grid shows the new step and the
    ''' snapshot is taken.
    ''' </summary>
    Public Event AfterSelectedStepInfo(ByVal sender As Object, ByVal e As StepEventArgs)
    ''' <summary>
    ''' Raised before the new step is put into the grid, both by AddNewStep and by a paste that
    ''' makes a new step.
    ''' </summary>
    Public Event NewStep(ByVal sender As Object, ByVal e As StepEventArgs)
    ''' <summary>
    ''' Carries a copy of the step as it was before the reset and the step after its values were
    ''' restored.
    ''' </summary>
    Public Event ResetStepEdits(ByVal sender As Object, ByVal e As StepEditEventArgs)
    ''' <summary>
    ''' Carries the step, the label of the changed property and its new value; ClearStep and
    ''' paste-into-step send "All" with a Nothing value instead.
    ''' </summary>
    Public Event UpdateStep(ByVal sender As Object, ByVal e As StepPropertyEventArgs)
#End Region

    ''' <summary>
    ''' InitializeComponent runs before the clipboard monitor is created, because the monitor is
    ''' given the designer's components container; every other field starts empty, False or Nothing.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        mpCurrentStep = Nothing
        mbPromptToSaveChanges = False
        mClipboardMonitor = New Esri.Apf.Windows.ClipboardMonitor(components)
        mbIgnoreEvents = False
        mbLogEvents = False
        msUserConfigFile = ""
        mbInitControl = False
        mbConfigFileWasLoaded = False
        mbRunningInArcmap = False
        mbHandleShortCutKeysManually = False
        mHost = Nothing

    End Sub

#Region "Properties"

    <Description("Set whether to display the ToolBar at the top of the PropertyGrid."), _
       Browsable(True), Category("Appearance")> Public Property ToolbarVisible() As Boolean
        Get
            ' Passes straight through to PropertyGrid1, so the value is kept there and not in a
            ' field of its own.
            Return PropertyGrid1.ToolbarVisible
        End Get
        Set(ByVal Value As Boolean)
            PropertyGrid1.ToolbarVisible = Value
        End Set
    End Property

    ''' <summary>
    ''' The getter reads the grid's SelectedObject, so the grid is the only store for the current
    ''' step. The setter does all the work of switching steps.
    ''' </summary>
    <Browsable(False)> Public Property SelectedStep() As StepInfo
        Get
            Return CType(PropertyGrid1.SelectedObject, StepInfo)
        End Get
        Set(ByVal Value As StepInfo)
            ' In design mode the setter does nothing, so the designer cannot push a step into the
            ' grid.
            If Me.DesignMode Then Exit Property
            ' The outgoing step is announced first. The grid is then emptied with events
            ' suppressed, so clearing it raises no UpdateStep.
            If Not PropertyGrid1.SelectedObject Is Nothing Then
                OnBeforeSelectedStepInfo(New StepEventArgs(CType(PropertyGrid1.SelectedObject, StepInfo)))
                mbIgnoreEvents = True
                PropertyGrid1.SelectedObject = Nothing
                mbIgnoreEvents = False
            End If

            ' Both are cleared even when Value is Nothing, so ResetStep can never copy an older
            ' step's snapshot onto a different step.
            mbStepIsNew = False
            mpResetStep = Nothing

            If Not Value Is Nothing Then
                '----------------------------
                Dim attribCollectionGroups As AttributeCollection
                Dim stepInfoObj As StepInfo = Value
                ' Defaults to edit-template mode when no host is set, the same default used by
                ' WriteStepToString and BeforeEditingItem.
                Dim bUsingEditTemplates As Boolean = True
                If Not (Me.mHost Is Nothing) Then
                    bUsingEditTemplates = Me.mHost.UsingEditTemplates()
                End If

                ' Check to see if the node is a root task node
                ' If so, set the ao property grid to the desktop edit mode option group
                If stepInfoObj.TreeNode Is Nothing Then
                    ' Chooses which properties the grid lists. A step with no TreeNode, or with a
                    ' TreeNode that has no parent, gets AlwaysVisibleAttribute. Any other step
                    ' gets TemplateEditingAttribute in template mode and TaskEditingAttribute
                    ' otherwise. For example, a child node with no host set gets
                    ' TemplateEditingAttribute.
                    Dim a(0) As System.Attribute
                    a(0) = New AlwaysVisibleAttribute()
                    attribCollectionGroups = New AttributeCollection(a)
                ElseIf stepInfoObj.TreeNode.Parent Is Nothing Then
                    Dim a(0) As System.Attribute
                    a(0) = New AlwaysVisibleAttribute()
                    attribCollectionGroups = New AttributeCollection(a)
                Else
                    If bUsingEditTemplates Then
                        Dim a(0) As System.Attribute
                        a(0) = New TemplateEditingAttribute()
                        attribCollectionGroups = New AttributeCollection(a)
                    Else
                        Dim a(0) As System.Attribute
                        a(0) = New TaskEditingAttribute()
                        attribCollectionGroups = New AttributeCollection(a)
                    End If
                End If


                ' The filter is set before the step is assigned, so the grid lists the step's
                ' properties through this filter from the moment it gets the step.
                PropertyGrid1.BrowsableAttributes = attribCollectionGroups
                ' Runs on the step before the grid reads it.
                stepInfoObj.UpdatePropertyGridAttributes()
                PropertyGrid1.SelectedObject = stepInfoObj


                'Create a copy of the object to save for reset below'
                mpResetStep = New StepInfo(Value)

                ' Events stay suppressed while the grid refreshes, so values the grid re-reads
                ' cannot reach callers as UpdateStep.
                mbIgnoreEvents = True
                PropertyGrid1.Refresh()
                If (Not mpResetStep.Name Is Nothing) Then
                    Log("SelectedStep - Name: '" & mpResetStep.Name & "'")
                Else
                    Log("SelectedStep - Name: 'NOTHING'")
                End If
                Log("SelectedStep - Name: '" & mpResetStep.Name & "'")
                mbIgnoreEvents = False

                ' Besides raising the event, OnAfterSelectedStepInfo enables Copy, points
                ' mpCurrentStep at the step and disables Reset.
                OnAfterSelectedStepInfo(New StepEventArgs(Value))
            Else
                ' With Nothing, the grid has already been emptied above and only Reset is
                ' disabled. BeforeSelectedStepInfo was raised for the old step, but
                ' AfterSelectedStepInfo is not raised.
                EnableStepEditMenuItems(False)
            End If
        End Set

    End Property

    ''' <summary>
    ''' Gates only the detailed log lines guarded by mbLogEvents; other Log calls in this class
    ''' always run.
    ''' </summary>
    <Description("Set at runtime to log events to the LogMonitor"), _
        Browsable(False), Category("Internal")> Public Property LogEvents() As Boolean
        Get
            Return mbLogEvents
        End Get
        Set(ByVal Value As Boolean)
            mbLogEvents = Value
        End Set
    End Property

    ''' <summary>
    ''' Built once and cached in msUserConfigFile: first from TAMCommon.CurrentUserXmlPath, a
    ''' backslash and StepDesignConfig's default file name, then, if the path is still empty, from
    ''' the folder of the executing assembly and the same file name.
    ''' </summary>
    <Browsable(False), Description("Location of the local user designer configuration file"), Category("Internal")> Public ReadOnly Property LocalUserConfigFile() As String
        Get
            If msUserConfigFile.Length = 0 Then
                msUserConfigFile = String.Concat(TAMCommon.CurrentUserXmlPath, "\", Esri.Apf.Apps.TaskAssistantSDK.StepDesignConfig.DefaultConfigFileName)
            End If

            If msUserConfigFile.Length = 0 Then
                msUserConfigFile = System.IO.Path.Combine(System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location), Esri.Apf.Apps.TaskAssistantSDK.StepDesignConfig.DefaultConfigFileName)
            End If

            Return msUserConfigFile
        End Get
    End Property

    ''' <summary>
    ''' Setting True also turns on manual shortcut handling for HandleKeyEvent; setting False
    ''' changes only this flag.
    ''' </summary>
    <Browsable(False), Description("Set a flag indicating whether the control is running in Arcmap or not."), Category("Internal")> Public Property RunningInArcmap() As Boolean
        Get
            Return mbRunningInArcmap
        End Get
        Set(ByVal Value As Boolean)
            mbRunningInArcmap = Value
            If mbRunningInArcmap = True Then
                ' we're running in Arcmap, so the key-press logic is done manually
                mbHandleShortCutKeysManually = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' Write-only. The host is asked for UsingEditTemplates and UsingClassicSnapping whenever a
    ''' step is selected, copied or about to be edited.
    ''' </summary>
    <Description("Set the host for the control"), Browsable(False), _
    Category("Internal")> Public WriteOnly Property Host() As ITaskAssistantControlHost
        Set(ByVal Value As ITaskAssistantControlHost)
            mHost = Value
        End Set
    End Property

    ''' <summary>
    ''' Read by HandleKeyEvent; it can also be turned on through RunningInArcmap.
    ''' </summary>
    <Browsable(False), Description("Flag to indicate if the key press 'logic' will be manual for menu shortcut keys"), Category("Internal")> Public Property HandleShortCutKeysManually() As Boolean
        Get
            Return Me.mbHandleShortCutKeysManually
        End Get
        Set(ByVal Value As Boolean)
            mbHandleShortCutKeysManually = Value
        End Set
    End Property

#End Region

#Region "Control Events"

    ''' <summary>
    ''' InitControl runs after the base class has created the control; its own guard keeps a second
    ''' call from doing anything.
    ''' </summary>
    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()
        InitControl()
    End Sub

    ''' <summary>
    ''' Only writes log lines about the old and new grid rows. Any exception raised while building
    ''' the log text is swallowed, so logging can never disturb the selection.
    ''' </summary>
    Private Sub PropertyGrid1_SelectedGridItemChanged(ByVal sender As Object, ByVal e As SelectedGridItemChangedEventArgs) Handles PropertyGrid1.SelectedGridItemChanged
        If mbLogEvents Then Log("StepDesigner.: PropertyGrid1_SelectedGridItemChanged. IgnoreEvents: " & mbIgnoreEvents)

        'Check for a -- NOTHING -- change.'
        Try
            'If Both GridItems are existing'
            If Not e.OldSelection Is Nothing And Not e.NewSelection Is Nothing Then
                'Both Boths have a data value'
                If Not e.NewSelection.Value Is Nothing And Not e.OldSelection.Value Is Nothing Then
                    If mbLogEvents Then Log("StepDesigner.: " & e.NewSelection.Label & ": '" & e.NewSelection.Value.ToString & "', Old: " & e.OldSelection.Label & ": '" & e.OldSelection.Value.ToString & "'")
                ElseIf Not e.NewSelection.Value Is Nothing Then
                    If mbLogEvents Then Log("StepDesigner.: " & e.NewSelection.Label & ": '" & e.NewSelection.Value.ToString & ", Old:'" & e.OldSelection.Label & ": 'NOTHING'")
                ElseIf Not e.OldSelection.Value Is Nothing Then
                    If mbLogEvents Then Log("StepDesigner.: " & e.NewSelection.Label & ": 'NOTHING', Old: " & e.OldSelection.Label & ": '" & e.OldSelection.Value.ToString & "'")
                End If
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Fires only for edits the user makes in the grid; changes made in code are either suppressed
    ''' or reported by their own callers.
    ''' </summary>
    Private Sub PropertyGrid1_PropertyValueChanged(ByVal sender As Object, ByVal e As PropertyValueChangedEventArgs) Handles PropertyGrid1.PropertyValueChanged
        If mbLogEvents Then Log("StepDesigner.: PropertyGrid1_PropertyValueChanged. IgnoreEvents: " & mbIgnoreEvents)

        ' Edits made in code under suppression stop here and raise no UpdateStep.
        If mbIgnoreEvents Then Exit Sub

        'Note: When properties are set through the property grid, the .ValueChanged event is fired,'
        'but when assignment is done through code, the event is not triggered.'
        If Not (e.ChangedItem.Value Is Nothing) Then
            If mbLogEvents Then Log("StepDesigner.: PropertyGrid1_PropertyValueChanged. " & e.ChangedItem.Label & ": '" & e.ChangedItem.Value.ToString & "'")
        Else
            If mbLogEvents Then Log("StepDesigner.: PropertyGrid1_PropertyValueChanged. " & e.ChangedItem.Label & ": 'NOTHING'")
        End If

        ' The event carries the step object itself, so handlers see its values after the edit.
        Dim stepPropEventArgs As StepPropertyEventArgs
        stepPropEventArgs = New StepPropertyEventArgs(CType(PropertyGrid1.SelectedObject, StepInfo), _
                                e.ChangedItem.Label, e.ChangedItem.Value)

        OnUpdateStep(stepPropEventArgs)
        ' The step now differs from its snapshot, so Reset becomes available.
        EnableStepEditMenuItems(True)
    End Sub

#End Region

#Region "Protected Methods - Raise Events"
    ' Raise the events defined by the application. '
    ' Note that the fact that there is an event handler indicates that the __ '
    ' event should be raised. '

    Protected Sub OnInitStepDesigner(ByVal e As EventArgs)
        ' Each raiser logs when LogEvents is on and raises its event only while mbIgnoreEvents is
        ' False; the raisers below follow the same pattern.
        If mbLogEvents Then Log("StepDesigner.: OnInitStepDesigner. IgnoreEvents: " & mbIgnoreEvents)
        If Not mbIgnoreEvents Then RaiseEvent InitStepDesigner(Me, e)
    End Sub

    Protected Sub OnBeforeSelectedStepInfo(ByVal e As StepEventArgs)
        If mbLogEvents Then Log("StepDesigner.: OnBeforeSelectedStepInfo. IgnoreEvents: " & mbIgnoreEvents)
        If Not mbIgnoreEvents Then RaiseEvent BeforeSelectedStepInfo(Me, e)
    End Sub

    'Note: In some cases the Old and New selected objects will be the same during this event.'
    Protected Sub OnAfterSelectedStepInfo(ByVal e As StepEventArgs)
        ' These updates run even while events are suppressed. Copy is enabled only when a step is
        ' shown, mpCurrentStep is pointed at the new step so its BeforeEditingItem is handled, and
        ' Reset is disabled because no edits have been made yet.
        mnuCopyStep.Enabled = Not SelectedStep Is Nothing
        mpCurrentStep = SelectedStep
        EnableStepEditMenuItems(False)
        If mbLogEvents Then Log("StepDesigner.: OnAfterSelectedStepInfo. IgnoreEvents: " & mbIgnoreEvents)
        If Not mbIgnoreEvents Then RaiseEvent AfterSelectedStepInfo(Me, e)
    End Sub

    Protected Sub OnNewStep(ByVal e As StepEventArgs)
        ' The flag is cleared before handlers run.
        mbStepIsNew = False
        If mbLogEvents Then Log("StepDesigner.: OnNewStep. IgnoreEvents: " & mbIgnoreEvents)
        If Not mbIgnoreEvents Then RaiseEvent NewStep(Me, e)
    End Sub

    Protected Sub OnResetStepEdits(ByVal e As StepEditEventArgs)
        If mbLogEvents Then Log("StepDesigner.: OnResetStepEdits. IgnoreEvents: " & mbIgnoreEvents)
        If Not mbIgnoreEvents Then RaiseEvent ResetStepEdits(Me, e)
    End Sub

    Protected Sub OnUpdateStep(ByVal e As StepPropertyEventArgs)
        If mbLogEvents Then Log("StepDesigner.: OnUpdateStep. IgnoreEvents: " & mbIgnoreEvents)
        If Not mbIgnoreEvents Then RaiseEvent UpdateStep(Me, e)
    End Sub

#End Region

#Region "Drag/move form support"

    ''' <summary>
    ''' Records the press point only when a step is shown and no point is stored yet; with no step,
    ''' any stored point is dropped. mbDragging is always reset here.
    ''' </summary>
    Private Sub PropertyGrid1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PropertyGrid1.MouseDown
        If Not SelectedStep Is Nothing Then
            If mptInitial.IsEmpty Then
                mptInitial.X = e.X
                mptInitial.Y = e.Y
            End If
        Else
            mptInitial = Point.Empty
        End If
        mbDragging = False
    End Sub

    ''' <summary>
    ''' While the left button is held (tested by bit mask, so other buttons may also be down), a box
    ''' twice the system drag size is centred on the stored press point, and leaving that box clears
    ''' the point. For example, with DragSize 4x4 the box is 8x8, and a press at (100,50) gives a
    ''' box from (96,46) through (103,53), so moving to (105,50) clears the point.
    ''' </summary>
    Private Sub PropertyGrid1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PropertyGrid1.MouseMove
        'Drag/move the form'
        If (e.Button And System.Windows.Forms.MouseButtons.Left) = System.Windows.Forms.MouseButtons.Left Then
            If Not mptInitial.IsEmpty And mbDragging = False Then
                Dim sz As Size
                sz = SystemInformation.DragSize + SystemInformation.DragSize
                Dim pt As Point
                pt = New Point(CInt(mptInitial.X - sz.Width / 2), CInt(mptInitial.Y - sz.Height / 2))
                Dim rct As Rectangle
                rct = New Rectangle(pt, sz)
                If Not rct.Contains(e.X, e.Y) Then
                    mptInitial = Point.Empty
                End If
            End If
        End If
    End Sub

#End Region

#Region "Selected Step Functionality"

    ''' <summary>
    ''' New and Clear are always enabled or disabled together.
    ''' </summary>
    Private Sub EnableStepMenuItems(ByVal bEnable As Boolean)
        mnuNewStep.Enabled = bEnable
        mnuClearStep.Enabled = bEnable
    End Sub

    ''' <summary>
    ''' Only the Reset item depends on whether the shown step has unsaved edits.
    ''' </summary>
    Private Sub EnableStepEditMenuItems(ByVal bEnable As Boolean)
        mnuResetStep.Enabled = bEnable
    End Sub
    ''' <summary>
    ''' One handler serves every context-menu item and picks the action by comparing the sender's
    ''' reference with each item. The Undo, Redo, Save and AutoSave branches do nothing.
    ''' </summary>
    Private Sub ContextMenuWorkflowItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNewStep.Click, mnuCopyStep.Click, mnuPasteStep.Click, mnuClearStep.Click, mnuResetStep.Click, mnuOpenConfigFile.Click, mnuAppendConfigFile.Click, mnuSaveStep.Click, mnuPasteNewStep.Click, mnuSaveConfigFile.Click, mnuUndoEdit.Click, mnuRedoEdit.Click, mnuAutoSaveStep.Click, mnuAboutSD.Click

        Dim mnu As MenuItem
        mnu = CType(sender, MenuItem)
        Log("ContextMenuWorkflowItem_Click menuitem: '" & mnu.Text & "'")
        If mnu Is mnuNewStep Then
            AddNewStep()
        ElseIf mnu Is mnuOpenConfigFile Then
            ' An empty path makes OpenConfigFile show the open dialog. The second argument chooses
            ' replace (False) or append (True), and errors are shown to the user.
            OpenConfigFile("", False, True)
        ElseIf mnu Is mnuAppendConfigFile Then
            OpenConfigFile("", True, True)
        ElseIf mnu Is mnuSaveConfigFile Then
            SaveConfigFile("")
        ElseIf mnu Is mnuUndoEdit Then
            ' Do nothing for now '
        ElseIf mnu Is mnuRedoEdit Then
            ' Do nothing for now '
        ElseIf mnu Is mnuClearStep Then
            ClearStep()
        ElseIf mnu Is mnuResetStep Then
            ResetStep()
        ElseIf mnu Is mnuCopyStep Then
            CopyStep()
        ElseIf mnu Is mnuPasteStep Then
            PasteStep(False)

        ElseIf mnu Is mnuPasteNewStep Then
            PasteStep(True)
        ElseIf mnu Is mnuSaveStep Then
            ' Do nothing for now '
        ElseIf mnu Is mnuAutoSaveStep Then
            ' Do nothing for now '
        ElseIf mnu Is mnuAboutSD Then
            ' The dialog's title and build line come from version and build strings read through
            ' TAMRegistryHelper and formatted into resource strings.
            Dim dlgAbout As Esri.Apf.Windows.BaseAboutDialog
            dlgAbout = New Esri.Apf.Windows.BaseAboutDialog(Assembly.GetExecutingAssembly)
            Dim regHelper As TAMRegistryHelper
            regHelper = New TAMRegistryHelper()
            Dim sProductVersion As String = regHelper.GetMajorMinorProductVersion
            Dim sBuild As String
            sBuild = regHelper.GetBuildNumber
            regHelper = Nothing
            dlgAbout.AboutTitle = String.Format(My.Resources.sStepDesignerVersion, sProductVersion)
            dlgAbout.AboutApplicationName = My.Resources.sAboutSD1 & "       " & String.Format(My.Resources.sAboutBuild, sBuild)
            dlgAbout.AboutText = "" & vbCrLf & My.Resources.sAboutSD2 & vbCrLf & vbCrLf & My.Resources.sAboutSD3 & vbCrLf

            dlgAbout.StartPosition = FormStartPosition.CenterParent
            ' The colour of pixel (1,1) is taken as the image background and made transparent.
            Dim AboutImage As System.Drawing.Bitmap = GetBitmap("AboutStepDesigner32.png")
            Dim tpColor As Color
            tpColor = AboutImage.GetPixel(1, 1)
            AboutImage.MakeTransparent(tpColor)
            dlgAbout.AboutHeaderImage = AboutImage
            dlgAbout.ShowDialog(Me.ParentForm)

            ' ShowDialog is modal, so the dialog and image are disposed only after the user closes
            ' it.
            dlgAbout.Dispose()
            dlgAbout = Nothing
            AboutImage.Dispose()
            AboutImage = Nothing
        End If

        ' Invalidate(True) also marks child controls, and Update repaints at once so menu-driven
        ' changes show immediately.
        Me.Invalidate(True)
        Me.Update()
    End Sub

    ''' <summary>
    ''' Formats the name from the counter (for example, counter 3 gives sStepNum with "3"), raises
    ''' NewStep so handlers see the step before the grid shows it, selects it, and only then raises
    ''' the counter.
    ''' </summary>
    Private Sub AddNewStep()
        Dim stepStep As StepInfo
        'Increment the step name to create an unique name
        Dim sName As String = String.Format(My.Resources.sStepNum, CStr(miNewStepCounter))
        stepStep = New StepInfo(sName)
        OnNewStep(New StepEventArgs(stepStep))
        SelectedStep = stepStep
        miNewStepCounter = miNewStepCounter + 1
    End Sub

    ''' <summary>
    ''' Clears the step in place with events suppressed, then sends one UpdateStep with "All" and a
    ''' Nothing value instead of one event per property, and enables Reset because the step now
    ''' differs from its snapshot.
    ''' </summary>
    Private Sub ClearStep()
        If Not SelectedStep Is Nothing Then
            mbIgnoreEvents = True
            SelectedStep.Clear()
            PropertyGrid1.Refresh()
            mbIgnoreEvents = False
            OnUpdateStep(New StepPropertyEventArgs(SelectedStep, "All", Nothing))
            EnableStepEditMenuItems(True)
        End If
    End Sub

    ''' <summary>
    ''' A copy of the edited state is taken first so handlers receive both versions. The snapshot is
    ''' then copied into the same object the grid shows, so a refresh displays the restored values.
    ''' mpResetStep is left as it was, so Reset can be used again after more edits.
    ''' </summary>
    Private Sub ResetStep()
        If SelectedStep Is Nothing Then Return
        Dim StepInfoEdited As StepInfo
        StepInfoEdited = New StepInfo(SelectedStep)
        SelectedStep.CopyStepInfo(mpResetStep)
        OnResetStepEdits(New StepEditEventArgs(StepInfoEdited, SelectedStep, True))
        EnableStepEditMenuItems(False)
        PropertyGrid1.Refresh()
        Me.Invalidate(True)
        Me.Update()
    End Sub

    ''' <summary>
    ''' Setting SelectedObject to Nothing and back makes the grid load the object's properties again
    ''' instead of only repainting them. This bypasses the SelectedStep setter, so no events fire
    ''' and the snapshot is kept.
    ''' </summary>
    Public Sub RefreshGrid()
        Dim obj As Object
        obj = PropertyGrid1.SelectedObject
        PropertyGrid1.SelectedObject = Nothing
        PropertyGrid1.SelectedObject = obj
        PropertyGrid1.Refresh()
    End Sub

    ''' <summary>
    ''' The effect starts as None and becomes Copy only while mbDragging is set or when
    ''' CheckDragDropData accepts the data.
    ''' </summary>
    Private Sub PropertyGrid1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles PropertyGrid1.DragEnter
        Log("tvwSteps_DragEnter")
        e.Effect = DragDropEffects.None
        If mbDragging = True Then
            e.Effect = DragDropEffects.Copy
        Else
            If CheckDragDropData(e) Then
                e.Effect = DragDropEffects.Copy
            End If
        End If
    End Sub

    ''' <summary>
    ''' The same test runs on every move, because the effect must be set again for each DragOver.
    ''' </summary>
    Private Sub PropertyGrid1_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles PropertyGrid1.DragOver
        Log("PropertyGrid1_DragOver")
        e.Effect = DragDropEffects.None
        If mbDragging = True Then
            e.Effect = DragDropEffects.Copy
            Exit Sub
        End If
        If CheckDragDropData(e) = True Then
            e.Effect = DragDropEffects.Copy
        End If
    End Sub

    ''' <summary>
    ''' Text is tried before files. Text goes through PasteStepInternal as a "Copy" operation, so
    ''' its error messages use the copy wording, and a new step is made only when none is selected.
    ''' For a file drop only the first file is read.
    ''' </summary>
    Private Sub PropertyGrid1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles PropertyGrid1.DragDrop
        Dim iData() As String
        Dim iConfigReader As ConfigFileReader

        Log("PropertyGrid1_DragDrop")
        If e.Data.GetDataPresent(DataFormats.Text) Or _
                    e.Data.GetDataPresent(GetType(System.String)) Then
            Log("PropertyGrid1_DragDrop: text drop")
            PasteStepInternal(e.Data, "Copy", False)
        ElseIf e.Data.GetDataPresent(DataFormats.FileDrop) Then
            iData = CType(e.Data.GetData(DataFormats.FileDrop), String())
            If iData.Length > 0 Then
                Log("PropertyGrid1_DragDrop: reading '" & iData(0) & "'")
                iConfigReader = New ConfigFileReader()
                Try
                    ' The second argument is the same append flag that OpenConfigFile passes, so a
                    ' dropped file is appended to the loaded configuration. A False result shows
                    ' the version error, and an exception shows the read error.
                    If Not iConfigReader.ReadFile(iData(0), True, True) Then
                        Dim msg1 As String
                        msg1 = String.Format(My.Resources.sConfigFileVersionReadError, iData(0))
                        MsgBox(msg1, MsgBoxStyle.Exclamation, My.Resources.sConfigFileReadErrorCaption)
                    End If
                Catch ex As Exception
                    LogException("Exception reading dropped file. It may not be a configuration file:", ex)
                    Dim msg As String
                    msg = String.Format(My.Resources.sConfigFileReadError, iData(0))
                    MsgBox(msg, MsgBoxStyle.Exclamation, My.Resources.sConfigFileReadErrorCaption)
                End Try
                iConfigReader = Nothing
            Else
                Log("PropertyGrid1_DragDrop: no filenames retrieved from FileDrop")
            End If
        Else
            Log("PropertyGrid1_DragDrop: not interested in format")
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Does nothing when no step is shown; otherwise the step's XML from WriteStepToString is
    ''' placed on the clipboard as a string.
    ''' </summary>
    Protected Sub CopyStep()
        If PropertyGrid1.SelectedObject Is Nothing Then
            Exit Sub
        End If
        Clipboard.SetDataObject(WriteStepToString(SelectedStep))
    End Sub

    ''' <summary>
    ''' Reads whatever is on the clipboard now; the "Paste" operation name picks the paste wording
    ''' for error messages.
    ''' </summary>
    Protected Sub PasteStep(ByVal bMakeNew As Boolean)
        Dim Data As System.Windows.Forms.IDataObject
        Data = Clipboard.GetDataObject()
        PasteStepInternal(Data, "Paste", bMakeNew)
    End Sub

    ''' <summary>
    ''' Parses the data as XML, looks for a step node and either builds a new step from it or copies
    ''' its values into the selected step. The Finally block always clears mbIgnoreEvents, so an
    ''' exception in the middle of a copy cannot leave events switched off.
    ''' </summary>
    Private Sub PasteStepInternal(ByVal Data As System.Windows.Forms.IDataObject, ByVal sOperation As String, ByVal bMakeNew As Boolean)
        Dim ReadXMLDoc As New Xml.XmlDocument
        Dim sMsg As String
        Dim sMsgCaption As String
        Dim sData As String

        ' With no resolver, no external entities or DTDs are fetched while the text is parsed.
        ReadXMLDoc.XmlResolver = Nothing
        sData = CStr(Data.GetData(GetType(System.String)))
        Try
            Dim StepInfoNew As StepInfo
            Dim result As MsgBoxResult
            Dim StepInfoNode As Xml.XmlNode
            Try
                ReadXMLDoc.LoadXml(sData)
            Catch ex As Exception
                LogException("PasteStep: bad xml on " & sOperation & ": ", ex)
                ' The case-insensitive test matches the "Copy" that DragDrop passes; the menu and
                ' keyboard pass "Paste".
                If sOperation.ToLower.StartsWith("copy") Then
                    sMsg = My.Resources.sStepCopyError
                    sMsgCaption = My.Resources.sStepCopyErrorCaption
                Else
                    sMsg = My.Resources.sStepPasteError
                    sMsgCaption = My.Resources.sStepPasteErrorCaption
                End If

                MsgBox(sMsg, MsgBoxStyle.Exclamation, sMsgCaption)
                Exit Sub
            End Try
            'Find StepInfo element, be sure to check for a root_task
            StepInfoNode = ReadXMLDoc.DocumentElement.SelectSingleNode("/root/root_task")
            ' A root_task element under the root element is preferred, and task_step is used only
            ' when it is missing; the XPath is absolute, so it is evaluated from the document
            ' root.
            If StepInfoNode Is Nothing Then
                StepInfoNode = ReadXMLDoc.DocumentElement.SelectSingleNode("/root/task_step")
            End If

            ' A new step is made when none is shown or when the caller asked for a new one;
            ' otherwise the values go into the current step.
            If SelectedStep Is Nothing Or bMakeNew = True Then
                '--- Create new stepinfo object
                sMsg = My.Resources.sStepCopyPasteMsg
                If sOperation.ToLower.StartsWith("copy") Then
                    sMsgCaption = My.Resources.sStepCopyCaption
                Else
                    sMsgCaption = My.Resources.sStepPasteCaption
                End If
                ' The box shows Yes, No and Cancel, and only Yes goes on.
                result = MsgBox(sMsg, MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question, sMsgCaption)
                If result <> MsgBoxResult.Yes Then
                    Exit Sub
                End If
                If Not StepInfoNode Is Nothing Then
                    ' The step is built from the XML node, announced as new and then selected
                    ' through the setter, which takes its snapshot.
                    StepInfoNew = New StepInfo(StepInfoNode)
                    OnNewStep(New StepEventArgs(StepInfoNew))
                    SelectedStep = StepInfoNew
                Else
                    MsgBox(My.Resources.sStepPasteError2, MsgBoxStyle.Exclamation, My.Resources.sStepPasteCaption2)
                End If
            Else
                '--- Paste into current step properties
                If Not StepInfoNode Is Nothing Then
                    ' The copy and refresh run under suppression, so one "All" UpdateStep is
                    ' raised afterwards instead of an event per property.
                    mbIgnoreEvents = True
                    ' The step is read whole first, so a value that can't be read leaves the
                    ' selected step as it was.
                    SelectedStep.CopyStepInfo(New StepInfo(StepInfoNode))
                    PropertyGrid1.Refresh()
                    mbIgnoreEvents = False
                    OnUpdateStep(New StepPropertyEventArgs(SelectedStep, "All", Nothing))
                    EnableStepEditMenuItems(True)
                Else
                    MsgBox(My.Resources.sStepPasteError2, MsgBoxStyle.Exclamation, My.Resources.sStepPastePropertiesCaption)
                End If
            End If
            ' Repaints the control and its children after either branch, but not after an early
            ' exit.
            Me.Invalidate(True)
            Me.Update()

        Catch ex As Exception
            ' Catches any failure after parsing, such as a node that cannot be built into a
            ' StepInfo; the message wording again follows sOperation.
            LogException("PasteStep: no step made on " & sOperation & ": ", ex)
            If sOperation.ToLower.StartsWith("copy") Then
                MsgBox(My.Resources.sStepCopyError, MsgBoxStyle.Exclamation, My.Resources.sStepCopyErrorCaption)
            Else
                MsgBox(My.Resources.sStepPasteError, MsgBoxStyle.Exclamation, My.Resources.sStepPasteErrorCaption)
            End If
        Finally
            mbIgnoreEvents = False
            ReadXMLDoc = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Wraps the step in StepInfoGlobal's header and footer with a tab-indented task_step element.
    ''' The step writes its own body at an indent of Indent*2 copies of sIndentChar (for example,
    ''' Indent 2 gives 4 characters), in the host's edit-template mode or template mode when there
    ''' is no host.
    ''' </summary>
    Private Function WriteStepToString(ByVal pStepInfo As StepInfo) As String
        Dim bUsingEditTemplates As Boolean = True
        If Not (mHost Is Nothing) Then
            bUsingEditTemplates = mHost.UsingEditTemplates()
        End If
        ' The initial capacity of 1024 is only a starting size; the builder grows as the step's
        ' XML is appended.
        Dim Response As New System.Text.StringBuilder(1024)
        Response.Append(StepInfoGlobal.sHEADER)
        Response.Append(StepInfoGlobal.sTab & "<task_step>" & vbCrLf)
        pStepInfo.WriteToWorkflowXMLString(Response, bUsingEditTemplates, New String(StepInfoGlobal.sIndentChar, StepInfoGlobal.Indent * 2))
        Response.Append(StepInfoGlobal.sTab & "</task_step>" & vbCrLf)
        Response.Append(StepInfoGlobal.sFOOTER)
        Return Response.ToString
    End Function
#End Region

#Region "Checks for valid data on the clipboard or a drop operation"


    ''' <summary>
    ''' Both paste items follow the monitor's result, which comes from CheckClipboardData.
    ''' </summary>
    Private Sub mClipboardMonitor_ClipboardChanged(ByVal sender As Object, ByVal e As Esri.Apf.Windows.ClipboardChangedEventArgs) Handles mClipboardMonitor.ClipboardChanged
        mnuPasteStep.Enabled = e.DataOk
        mnuPasteNewStep.Enabled = e.DataOk
    End Sub

    ''' <summary>
    ''' Given to the clipboard monitor in InitControl as its test.
    ''' </summary>
    Protected Function CheckClipboardData() As Boolean
        Dim myIDataObject As System.Windows.Forms.IDataObject
        myIDataObject = Clipboard.GetDataObject

        Return CheckData(myIDataObject)
    End Function
    ''' <summary>
    ''' Used by DragEnter and DragOver on the data being dragged.
    ''' </summary>
    Protected Function CheckDragDropData(ByVal e As System.Windows.Forms.DragEventArgs) As Boolean

        Return CheckData(e.Data())
    End Function
    ''' <summary>
    ''' Accepts only file-drop or text data. When a file drop is present only the file list is
    ''' checked: its first name must contain ".xml" in any letter case, and an empty list throws and
    ''' is reported as False. Text is accepted only if it contains "&lt;?xml version" exactly as
    ''' written.
    ''' </summary>
    Private Function CheckData(ByVal Data As IDataObject) As Boolean
        If Data Is Nothing Then
            Log("CheckData: data does not exist")
            Return False
        End If
        If Not (Data.GetDataPresent(DataFormats.FileDrop) Or _
                Data.GetDataPresent(DataFormats.Text) Or _
                Data.GetDataPresent(GetType(System.String))) Then
            Log("CheckData: data does not have proper format")
            Return False
        End If
        If Data.GetDataPresent(DataFormats.FileDrop) Then
            Dim fileDroppedInfo As String
            Try
                Dim StrFiles() As String = CType(Data.GetData(DataFormats.FileDrop, True), String())
                fileDroppedInfo = StrFiles(0)
                If fileDroppedInfo.ToLower.LastIndexOf(".xml") < 0 Then
                    Log("CheckData: file does not have xml suffix")
                    Return False
                End If
            Catch ex As Exception
                Log("CheckData: exception in DataFormats.FileDrop")
                Return False
            End Try
        ElseIf (Data.GetDataPresent(DataFormats.Text) Or _
                    Data.GetDataPresent(GetType(System.String))) Then
            Dim sData As String
            Try
                ' Asks for the string format with conversion allowed, so text offered in another
                ' text format can still be read as String.
                sData = CStr(Data.GetData("System.String", True))
                If sData Is Nothing Then
                    Log("CheckData: conversion of data to String failed")
                    Return False
                End If
                If sData.IndexOf("<?xml version") = -1 Then
                    Log("CheckData: data is String but is not xml")
                    Return False
                End If
            Catch ex As Exception
                Log("CheckData: exception in DataFormats.Text")
                Return False
            End Try
        End If
        Return True
    End Function
#End Region

#Region "Open/Save Configuration File Functionality"

    ''' <summary>
    ''' Returns True only when ConfigFileReader reads the file successfully. An empty path opens the
    ''' file dialog; a path that does not exist asks Yes/No/Cancel, and only Yes opens the dialog.
    ''' bShowErrorMsg hides only the version-error message; an exception while reading always shows
    ''' a message.
    ''' </summary>
    Public Function OpenConfigFile(ByVal sConfigFile As String, ByVal bAppend As Boolean, ByVal bShowErrorMsg As Boolean) As Boolean
        ' Assigning to the function name sets the return value, so every early exit returns False.
        OpenConfigFile = False

        Dim sDialogTitle As String
        If bAppend Then
            sDialogTitle = My.Resources.sConfigFileAppendMsg
        Else
            sDialogTitle = My.Resources.sConfigFileOpenMsg
        End If

        If sConfigFile.Length = 0 Then
            sConfigFile = CommonDlgSupport.OpenFile(Me.ParentForm, sDialogTitle, CommonDlgSupport.XMLFILEFILTER)
        ElseIf Not System.IO.File.Exists(sConfigFile) Then
            Dim msg As String
            Dim response As MsgBoxResult
            msg = String.Format(My.Resources.sConfigFileBrowseMsg, sConfigFile)

            response = MsgBox(msg, MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNoCancel, My.Resources.sConfigFileNotFoundError)
            If response <> MsgBoxResult.Yes Then
                Exit Function
            End If
            sConfigFile = CommonDlgSupport.OpenFile(Me.ParentForm, sDialogTitle, CommonDlgSupport.XMLFILEFILTER)
        End If
        ' An empty path, for example when no file was chosen in the dialog, skips reading and
        ' returns False.
        If sConfigFile.Length > 0 Then
            Dim iConfigReader As ConfigFileReader
            iConfigReader = New ConfigFileReader()
            Try
                If iConfigReader.ReadFile(sConfigFile, bAppend, True) Then
                    OpenConfigFile = True
                Else
                    If bShowErrorMsg Then
                        Dim msg1 As String
                        msg1 = String.Format(My.Resources.sConfigFileVersionReadError, sConfigFile)
                        MsgBox(msg1, MsgBoxStyle.Exclamation, My.Resources.sConfigFileReadErrorCaption)
                    End If
                End If
            Catch ex As Exception
                LogException("Exception reading config file:", ex)
                Dim msg As String
                msg = String.Format(My.Resources.sConfigFileReadError, sConfigFile)
                MsgBox(msg, MsgBoxStyle.Exclamation, My.Resources.sConfigFileReadErrorCaption)
            End Try
            iConfigReader = Nothing
        End If

    End Function

    ''' <summary>
    ''' An empty path opens the save dialog. The file's folder is created first if it is missing,
    ''' and any failure is logged and shown as a message.
    ''' </summary>
    Public Sub SaveConfigFile(ByVal sConfigFile As String)
        If sConfigFile.Length = 0 Then
            sConfigFile = CommonDlgSupport.SaveFileAs(Me.ParentForm, My.Resources.sConfigFileSaveCaption, CommonDlgSupport.XMLFILEFILTER)
        End If
        If sConfigFile.Length > 0 Then
            Dim iConfigWriter As New ConfigFileWriter
            Try
                Dim sPath As String
                ' Takes the folder part of the chosen file name so that it can be created before
                ' writing.
                sPath = Esri.Apf.Common.IO.FileName.GetPathFromFile(sConfigFile, False)
                If Not System.IO.Directory.Exists(sPath) Then
                    System.IO.Directory.CreateDirectory(sPath)
                End If
                iConfigWriter.WriteFile(sConfigFile)
            Catch ex As Exception
                LogException("Exception writing config file '" & sConfigFile & "' :", ex)
                Dim msg As String
                msg = String.Format(My.Resources.sConfigFileSaveError, sConfigFile)
                MsgBox(msg, MsgBoxStyle.Exclamation, My.Resources.sConfigFileSaveErrorCaption)
            End Try
            iConfigWriter = Nothing
        End If
    End Sub
#End Region

#Region "Miscellaneous Functionality"

    ''' <summary>
    ''' Going through the SelectedStep setter raises BeforeSelectedStepInfo for the shown step and
    ''' empties the grid. New, Clear and Reset are then disabled, and nothing in this class turns
    ''' New and Clear back on except InitControl's single run.
    ''' </summary>
    Public Sub Reset()
        SelectedStep = Nothing
        EnableStepMenuItems(False)
        EnableStepEditMenuItems(False)
        PropertyGrid1.Refresh()
        Me.Invalidate(True)
        Me.Update()
    End Sub

    ''' <summary>
    ''' Runs only once. It sets the counter to 1, disables Reset and both paste items until the
    ''' clipboard monitor reports, and enables dropping on the grid. Only outside design mode does
    ''' it load the startup file and start monitoring; InitStepDesigner is raised either way.
    ''' </summary>
    Private Sub InitControl()
        If mbInitControl Then Exit Sub
        mbInitControl = True
        mbStepIsNew = False
        miNewStepCounter = 1

        EnableStepEditMenuItems(False)
        EnableStepMenuItems(True)
        mnuPasteStep.Enabled = False
        mnuPasteNewStep.Enabled = False

        'drag support'
        mptInitial = Point.Empty
        mbDragging = False

        PropertyGrid1.AllowDrop = True
        If Not Me.DesignMode Then
            Me.LoadConfigFileOnStartup()
            mClipboardMonitor.StartMonitoring(AddressOf CheckClipboardData)
        End If
        OnInitStepDesigner(EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Writes the configuration to the user's own file when the window handle is destroyed,
    ''' whichever file was loaded at startup. Failures are only logged, with no message box.
    ''' </summary>
    Private Sub StepPropertyGrid_HandleDestroyed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.HandleDestroyed
        ' write the XML file
        Dim iConfigWriter As New ConfigFileWriter()
        Try
            ' The user's own file is written even when the default file was loaded on start.
            iConfigWriter.WriteFile(Me.LocalUserConfigFile)
        Catch ex As Exception
            ' msUserConfigFile is already filled here, because LocalUserConfigFile built and
            ' cached it on the line above.
            LogException("Exception writing config file '" & msUserConfigFile & "' :", ex)
        End Try

        iConfigWriter = Nothing


    End Sub
    ''' <summary>
    ''' Returns True at once if a file was already loaded. If startup loading is turned off it
    ''' returns False. Otherwise the default file is tried first and the user's file only if the
    ''' default did not count as loaded; for example, a missing default file with an existing user
    ''' file that reads successfully returns True.
    ''' </summary>
    Public Function LoadConfigFileOnStartup() As Boolean
        If mbConfigFileWasLoaded Then
            Return True
        Else
            If StepDesignConfig.Instance.LoadConfigFileOnStartup Then
                msDefaultConfigFile = StepDesignConfig.Instance.DefaultConfigFile
                If msDefaultConfigFile.Length > 0 Then
                    If System.IO.File.Exists(msDefaultConfigFile) Then
                        OpenConfigFile(msDefaultConfigFile, False, False)
                        ' Marked as loaded once the existing default file has been opened,
                        ' whatever OpenConfigFile returned, so the user file below is then not
                        ' tried.
                        mbConfigFileWasLoaded = True
                    Else
                        Log("The file '" & msDefaultConfigFile & "' was not found. It may be missing a path component??")
                    End If
                End If
                ' Start the StepDesigner with the personalized configuration file, if the user has saved one '
                ' This is helpful for back-compatibility '
                If Not mbConfigFileWasLoaded Then
                    Dim sUserConfigFilePathName As String = Me.LocalUserConfigFile
                    If System.IO.File.Exists(sUserConfigFilePathName) Then
                        ' Errors are not shown here, so a failed read only writes to the log.
                        If OpenConfigFile(sUserConfigFilePathName, False, False) = True Then
                            mbConfigFileWasLoaded = True
                        Else
                            Log("the default config file '" & msUserConfigFile & "' could not be loaded - version match?")
                        End If
                    Else
                        Log("The default config file '" & msUserConfigFile & "' was not found - it cannot be loaded.")

                    End If
                End If

            End If
            Return mbConfigFileWasLoaded
        End If
    End Function

    ''' <summary>
    ''' Loads an embedded resource image whose name is prefixed with this control's namespace unless
    ''' it already starts with it, so "AboutStepDesigner32.png" becomes the namespace, a dot and
    ''' that name. Any failure is logged and Nothing is returned.
    ''' </summary>
    Private Function GetBitmap(ByVal sBitmapName As String) As System.Drawing.Bitmap
        Try
            If sBitmapName.StartsWith(Me.GetType.Namespace) Then
                Return New Bitmap(Me.GetType.Assembly.GetManifestResourceStream(sBitmapName))
            Else
                Return New Bitmap(Me.GetType.Assembly.GetManifestResourceStream(Me.GetType.Namespace & "." & sBitmapName))
            End If
        Catch ex As Exception
            LogException(String.Concat("GetBitmap. Exception accessing '", sBitmapName, "':"), ex)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Does nothing unless manual shortcut handling is on. Ctrl+O opens, Ctrl+A appends, Insert
    ''' adds a step with no modifier needed, Ctrl+C copies, Ctrl+V pastes into the current step only
    ''' while the paste menu item is enabled, and Ctrl+D clears; Ctrl+S and Ctrl+Z (with or without
    ''' Shift) do nothing.
    ''' </summary>
    Public Sub HandleKeyEvent(ByVal e As System.Windows.Forms.KeyEventArgs)
        If mbHandleShortCutKeysManually Then
            Select Case e.KeyCode
                Case Keys.O
                    If e.Control Then
                        OpenConfigFile("", False, True)
                    End If
                Case Keys.A
                    If e.Control Then
                        OpenConfigFile("", True, True)
                    End If
                Case Keys.Insert
                    AddNewStep()
                Case Keys.C
                    If e.Control Then
                        CopyStep()
                    End If
                Case Keys.V
                    If e.Control Then
                        ' Follows the paste menu item, so the keyboard pastes only when the
                        ' clipboard monitor last accepted the clipboard data.
                        If mnuPasteStep.Enabled Then
                            PasteStep(False)
                        End If
                    End If
                Case Keys.D
                    If e.Control Then
                        ClearStep()
                    End If
                Case Keys.S
                    If e.Control Then
                        ' Do nothing for now '
                    End If
                Case Keys.Z
                    If e.Control And e.Shift Then
                        ' Do nothing for now '
                    ElseIf e.Control Then
                        ' Do nothing for now '
                    End If
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Copies the host's snapping and template modes onto the step just before one of its items is
    ''' edited. With no host it uses classic snapping off and templates on.
    ''' </summary>
    Private Sub mpCurrentStep_BeforeEditingItem(ByVal sender As Object) Handles mpCurrentStep.BeforeEditingItem
        If sender Is Nothing Then Exit Sub
        Dim objStepinfo As StepInfo
        objStepinfo = CType(sender, StepInfo)
        If Not (mHost Is Nothing) Then
            objStepinfo.UsingClassicSnapping = mHost.UsingClassicSnapping()
            objStepinfo.UsingEditTemplates = mHost.UsingEditTemplates()
        Else
            objStepinfo.UsingClassicSnapping = False
            objStepinfo.UsingEditTemplates = True
        End If

    End Sub

#End Region

#Region "IStepConfiguration Implementation"

    ''' <summary>
    ''' Each IStepConfiguration member below forwards its arguments unchanged to the shared
    ''' StepConfiguration.Instance and returns that result; this control keeps no configuration data
    ''' of its own.
    ''' </summary>
    Public Sub AddCompositeTemplate(ByVal sDataFrameName As String, ByVal template As CompositeTemplateItemConfig) Implements IStepConfiguration.AddCompositeTemplate
        StepConfiguration.Instance.AddCompositeTemplate(sDataFrameName, template)
    End Sub

    Public Sub AddDataframe(ByVal configDataFrame As DataFrameConfig) Implements IStepConfiguration.AddDataframe
        StepConfiguration.Instance.AddDataframe(configDataFrame)
    End Sub

    Public Sub AddLayerItem(ByVal sDataFrameName As String, ByVal itemLayer As LayerItemConfig) Implements IStepConfiguration.AddLayerItem
        StepConfiguration.Instance.AddLayerItem(sDataFrameName, itemLayer)
    End Sub

    Public Sub AddSnapAgentCategory(ByVal configSnapAgentCat As SnapAgentCategoryConfig) Implements IStepConfiguration.AddSnapAgentCategory
        StepConfiguration.Instance.AddSnapAgentCategory(configSnapAgentCat)
    End Sub

    Public Sub AddSnapAgentItem(ByVal sSnapAgentCategory As String, ByVal sSnapAgentItem As String) Implements IStepConfiguration.AddSnapAgentItem
        StepConfiguration.Instance.AddSnapAgentItem(sSnapAgentCategory, sSnapAgentItem)
    End Sub

    Public Sub AddSnapCmdItem(ByVal snapCmdItem As SnapCommandItemConfig) Implements IStepConfiguration.AddSnapCmdItem
        StepConfiguration.Instance.AddSnapCmdItem(snapCmdItem)
    End Sub

    Public Sub AddEditTaskCategory(ByVal configEditTaskCat As EditTaskCategoryConfig) Implements IStepConfiguration.AddEditTaskCategory
        StepConfiguration.Instance.AddEditTaskCategory(configEditTaskCat)
    End Sub

    Public Sub AddEditTaskItem(ByVal sEditTaskCategory As String, ByVal sEditTaskItem As String) Implements IStepConfiguration.AddEditTaskItem
        StepConfiguration.Instance.AddEditTaskItem(sEditTaskCategory, sEditTaskItem)
    End Sub

    Public Sub AddCmdItemCategory(ByVal configCmdItemCat As ArcCommandItemCategoryConfig) Implements IStepConfiguration.AddCmdItemCategory
        StepConfiguration.Instance.AddCmdItemCategory(configCmdItemCat)
    End Sub

    Public Sub AddArcCommandItem(ByVal sCommandItemCategory As String, ByVal configCmdItem As ArcCommandItemConfig) Implements IStepConfiguration.AddArcCommandItem
        StepConfiguration.Instance.AddArcCommandItem(sCommandItemCategory, configCmdItem)
    End Sub

    Public Sub AddGPToolbox(ByVal toolboxConfigItem As GPItemToolboxConfig) Implements IStepConfiguration.AddGPToolbox
        StepConfiguration.Instance.AddGPToolbox(toolboxConfigItem)
    End Sub

    Public Sub AddGPTool(ByVal sToolboxName As String, ByVal toolConfigItem As GPItemConfig) Implements IStepConfiguration.AddGPTool
        StepConfiguration.Instance.AddGPTool(sToolboxName, toolConfigItem)
    End Sub

    Public Sub AddConstructionTool(ByVal sConstructionToolCategory As String, ByVal constructionTool As ConstructionToolItemConfig) Implements IStepConfiguration.AddConstructionTool
        StepConfiguration.Instance.AddConstructionTool(sConstructionToolCategory, constructionTool)
    End Sub

    ''' <summary>
    ''' Removes a layer given its configuration object; the overload below removes one given its
    ''' name.
    ''' </summary>
    Public Sub RemoveLayerItem(ByVal sDataFrameName As String, ByVal itemLayer As LayerItemConfig) Implements IStepConfiguration.RemoveLayerItem
        StepConfiguration.Instance.RemoveLayerItem(sDataFrameName, itemLayer)
    End Sub

    ''' <summary>
    ''' Removes a layer given its name instead of its configuration object.
    ''' </summary>
    Public Sub RemoveLayerItem(ByVal sDataFrameName As String, ByVal sLayerName As String) Implements IStepConfiguration.RemoveLayerItem
        StepConfiguration.Instance.RemoveLayerItem(sDataFrameName, sLayerName)
    End Sub

    Public Sub RemoveDataFrame(ByVal sDataFrameName As String) Implements IStepConfiguration.RemoveDataFrame
        StepConfiguration.Instance.RemoveDataFrame(sDataFrameName)
    End Sub

    ''' <summary>
    ''' Returns what StepConfiguration gives for that data frame and template name.
    ''' </summary>
    Public Function GetCompositeTemplate(ByVal sDataFrameName As String, ByVal sTemplateName As String) As CompositeTemplateItemConfig Implements IStepConfiguration.GetCompositeTemplate
        Return StepConfiguration.Instance.GetCompositeTemplate(sDataFrameName, sTemplateName)
    End Function

    ''' <summary>
    ''' Returns the list StepConfiguration gives for the named data frame.
    ''' </summary>
    Public Function GetCompositeTemplates(ByVal sDataFrameName As String) As IList Implements IStepConfiguration.GetCompositeTemplates
        Return StepConfiguration.Instance.GetCompositeTemplates(sDataFrameName)
    End Function

    Public Function GetAllCompositeTemplates() As IList Implements IStepConfiguration.GetAllCompositeTemplates
        Return StepConfiguration.Instance.GetAllCompositeTemplates()
    End Function

    Public Function GetAllDataFrames() As IList Implements IStepConfiguration.GetAllDataFrames
        Return StepConfiguration.Instance.GetAllDataFrames()
    End Function

    Public Function GetDataFrameNames() As IList Implements IStepConfiguration.GetDataFrameNames
        Return StepConfiguration.Instance.GetDataFrameNames()
    End Function

    Public Function GetDataFrame(ByVal sDataFrameName As String) As DataFrameConfig Implements IStepConfiguration.GetDataFrame
        Return StepConfiguration.Instance.GetDataFrame(sDataFrameName)
    End Function

    Public Function GetAllLayerItems() As IList Implements IStepConfiguration.GetAllLayerItems
        Return StepConfiguration.Instance.GetAllLayerItems()
    End Function

    Public Function GetLayerItems(ByVal sDataFrameName As String) As IList Implements IStepConfiguration.GetLayerItems
        Return StepConfiguration.Instance.GetLayerItems(sDataFrameName)
    End Function

    Public Function GetLayerItem(ByVal sDataFrameName As String, ByVal sLayername As String) As LayerItemConfig Implements IStepConfiguration.GetLayerItem
        Return StepConfiguration.Instance.GetLayerItem(sDataFrameName, sLayername)
    End Function

    Public Function GetAllSnapAgentCategories() As IList Implements IStepConfiguration.GetAllSnapAgentCategories
        Return StepConfiguration.Instance.GetAllSnapAgentCategories()
    End Function

    Public Function GetAllSnapAgentCategoryNames() As IList Implements IStepConfiguration.GetAllSnapAgentCategoryNames
        Return StepConfiguration.Instance.GetAllSnapAgentCategoryNames()
    End Function

    ''' <summary>
    ''' Returns the snap agents StepConfiguration holds for one category.
    ''' </summary>
    Public Function GetSnapAgents(ByVal sSnapAgentCategory As String) As IList Implements IStepConfiguration.GetSnapAgents
        Return StepConfiguration.Instance.GetSnapAgents(sSnapAgentCategory)
    End Function

    Public Function GetAllSnapAgents() As IList Implements IStepConfiguration.GetAllSnapAgents
        Return StepConfiguration.Instance.GetAllSnapAgents()
    End Function

    Public Function GetAllSnapCmds() As IList Implements IStepConfiguration.GetAllSnapCmds
        Return StepConfiguration.Instance.GetAllSnapCmds()
    End Function

    Public Function GetAllEditTaskCategories() As IList Implements IStepConfiguration.GetAllEditTaskCategories
        Return StepConfiguration.Instance.GetAllEditTaskCategories()
    End Function

    Public Function GetAllEditTaskCategoryNames() As IList Implements IStepConfiguration.GetAllEditTaskCategoryNames
        Return StepConfiguration.Instance.GetAllEditTaskCategoryNames()
    End Function

    ''' <summary>
    ''' Returns the edit tasks StepConfiguration holds for one category.
    ''' </summary>
    Public Function GetEditTasks(ByVal sEditTaskCategory As String) As IList Implements IStepConfiguration.GetEditTasks
        Return StepConfiguration.Instance.GetEditTasks(sEditTaskCategory)
    End Function

    Public Function GetAllCommandItemCategories() As IList Implements IStepConfiguration.GetAllCommandItemCategories
        Return StepConfiguration.Instance.GetAllCommandItemCategories()
    End Function

    Public Function GetAllCommandItemCategoryNames() As IList Implements IStepConfiguration.GetAllCommandItemCategoryNames
        Return StepConfiguration.Instance.GetAllCommandItemCategoryNames()
    End Function

    Public Function GetAllCommandItems() As IList Implements IStepConfiguration.GetAllCommandItems
        Return StepConfiguration.Instance.GetAllCommandItems()
    End Function

    Public Function GetCommandItems(ByVal sCommandItemCategory As String) As IList Implements IStepConfiguration.GetCommandItems
        Return StepConfiguration.Instance.GetCommandItems(sCommandItemCategory)
    End Function

    Public Function GetAllToolboxes() As IList Implements IStepConfiguration.GetAllToolboxes
        Return StepConfiguration.Instance.GetAllToolboxes()
    End Function

    Public Function GetAllToolboxNames() As IList Implements IStepConfiguration.GetAllToolboxNames
        Return StepConfiguration.Instance.GetAllToolboxNames()
    End Function

    Public Function GetAllGPItems() As IList Implements IStepConfiguration.GetAllGPItems
        Return StepConfiguration.Instance.GetAllGPItems()
    End Function

    ''' <summary>
    ''' Returns the geoprocessing items StepConfiguration holds for the named toolbox.
    ''' </summary>
    Public Function GetGPItems(ByVal sToolbox As String) As IList Implements IStepConfiguration.GetGPItems
        Return StepConfiguration.Instance.GetGPItems(sToolbox)
    End Function

    Public Function GetGPItem(ByVal sToolbox As String, ByVal sName As String) As GPItemConfig Implements IStepConfiguration.GetGPItem
        Return StepConfiguration.Instance.GetGPItem(sToolbox, sName)
    End Function

    Public Function GetAllConstructionToolCategories() As IList Implements IStepConfiguration.GetAllConstructionToolCategories
        Return StepConfiguration.Instance.GetAllConstructionToolCategories()
    End Function

    Public Function GetAllConstructionToolCategoryNames() As IList Implements IStepConfiguration.GetAllConstructionToolCategoryNames
        Return StepConfiguration.Instance.GetAllConstructionToolCategoryNames()
    End Function

    Public Function GetAllConstructionTools() As IList Implements IStepConfiguration.GetAllConstructionTools
        Return StepConfiguration.Instance.GetAllConstructionTools()
    End Function

    Public Function GetConstructionTools(ByVal sConstructionToolCategory As String) As IList Implements IStepConfiguration.GetConstructionTools
        Return StepConfiguration.Instance.GetConstructionTools(sConstructionToolCategory)
    End Function

    ''' <summary>
    ''' Clears all of StepConfiguration's content; the ClearAll members that follow each clear only
    ''' one kind of item.
    ''' </summary>
    Public Sub ClearAllContent() Implements IStepConfiguration.ClearAllContent
        StepConfiguration.Instance.ClearAllContent()
    End Sub

    Public Sub ClearAllDataFrames() Implements IStepConfiguration.ClearAllDataFrames
        StepConfiguration.Instance.ClearAllDataFrames()
    End Sub

    Public Sub ClearAllSnapAgents() Implements IStepConfiguration.ClearAllSnapAgents
        StepConfiguration.Instance.ClearAllSnapAgents()
    End Sub

    Public Sub ClearAllSnapCmds() Implements IStepConfiguration.ClearAllSnapCmds
        StepConfiguration.Instance.ClearAllSnapCmds()
    End Sub

    Public Sub ClearAllEditTasks() Implements IStepConfiguration.ClearAllEditTasks
        StepConfiguration.Instance.ClearAllEditTasks()
    End Sub

    Public Sub ClearAllCommandItems() Implements IStepConfiguration.ClearAllCommandItems
        StepConfiguration.Instance.ClearAllCommandItems()
    End Sub

    Public Sub ClearAllGPItems() Implements IStepConfiguration.ClearAllGPItems
        StepConfiguration.Instance.ClearAllGPItems()
    End Sub

    Public Sub ClearAllConstructionTools() Implements IStepConfiguration.ClearAllConstructionTools
        StepConfiguration.Instance.ClearAllConstructionTools()
    End Sub

    ''' <summary>
    ''' Read straight from StepConfiguration on every call; nothing is cached here.
    ''' </summary>
    Public ReadOnly Property StepInfoStyles() As IList Implements IStepConfiguration.StepInfoStyles
        Get
            Return StepConfiguration.Instance.StepInfoStyles
        End Get
    End Property

    ''' <summary>
    ''' Returns StepConfiguration's StyleManager; nothing is cached here.
    ''' </summary>
    Public ReadOnly Property StyleManager() As StyleManager Implements IStepConfiguration.StyleManager
        Get
            Return StepConfiguration.Instance.StyleManager
        End Get
    End Property

#End Region

End Class

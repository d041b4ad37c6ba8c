Imports Esri.Apf.Apps.TaskAssistantSDK
Imports Xunit

''' <summary>
''' TxEditor's edit transaction on a step.
''' </summary>
Public Class TxEditorTests

    ''' <summary>
    ''' xUnit builds a new instance of the class for each fact, so every test starts with an
    ''' untouched step named "One" and an editor with no edit begun.
    ''' </summary>
    Private ReadOnly mStep As New StepInfo("One")
    Private ReadOnly mEditor As New TxEditor()

    <Fact>
    Public Sub TwoChangesUndoneTwice_GiveTheOriginalStep_NoLongerDirty()
        Dim undos As New List(Of String)
        ' Records the step's name before and after each undo; the last UndoEdit, with nothing left
        ' to undo, adds no entry, which is why only two are expected.
        AddHandler mEditor.UndoStepEdit, Sub(s, e) undos.Add(e.OldStepInfo.Name & " > " & e.NewStepInfo.Name)
        mEditor.BeginEdit("Begin", mStep)
        mStep.Name = "Two"
        mStep.ConstructionTool = "Polygon"
        Assert.True(mEditor.StepIsDirty)
        ' After BeginEdit, each property change is kept as its own undo entry labelled "Change "
        ' and the property name, and the last label names the newest change.
        Assert.Equal("Change ConstructionTool", mEditor.LastUndoLabel)

        ' Undo takes back only the newest change: ConstructionTool returns to Nothing while Name
        ' stays "Two", so the step still differs from its state at BeginEdit and stays dirty.
        mEditor.UndoEdit(mStep)
        Assert.Equal("Two", mStep.Name)
        Assert.Null(mStep.ConstructionTool)
        Assert.True(mEditor.StepIsDirty)
        Assert.Equal("Change Name", mEditor.LastUndoLabel)
        mEditor.UndoEdit(mStep)
        Assert.Equal("One", mStep.Name)
        Assert.False(mEditor.StepIsDirty)
        ' Once every change is undone, the step matches its state at BeginEdit again and the undo
        ' label is empty.
        Assert.Equal("", mEditor.LastUndoLabel)
        mEditor.UndoEdit(mStep)
        Assert.Equal(New String() {"Two > Two", "Two > One"}, undos)
    End Sub

    <Fact>
    Public Sub CancelEdit_ReturnsTheOriginal_AndStopsFollowingTheStep()
        mEditor.BeginEdit(mStep)
        mStep.Name = "Two"
        ' CancelEdit returns the copy taken at BeginEdit without restoring the live step, stops
        ' tracking it, and returns Nothing when no edit is open.
        Assert.Equal("One", mEditor.CancelEdit().Name)
        Assert.Equal("Two", mStep.Name)
        mStep.Name = "Three"
        Assert.False(mEditor.StepIsDirty)
        Assert.Null(mEditor.CancelEdit())
    End Sub

    <Fact>
    Public Sub EndEditWithoutSaving_RestoresTheStep_AndSaveChangesKeepsIt()
        Dim ends As New List(Of String)
        AddHandler mEditor.EndStepEdit, Sub(s, e) ends.Add(e.OldStepInfo.Name & " > " & e.NewStepInfo.Name & " " & e.Saved)
        mEditor.BeginEdit(mStep)
        mStep.Name = "Two"
        ' EndEdit with False copies the state from BeginEdit back into the step and raises
        ' EndStepEdit with Saved False.
        mEditor.EndEdit(mStep, False)
        Assert.Equal("One", mStep.Name)

        mEditor.BeginEdit(mStep)
        ' SaveChanges returns False when nothing changed since BeginEdit; after a change it
        ' returns True, keeps the new values and clears the dirty flag.
        Assert.False(mEditor.SaveChanges(mStep, False))
        mStep.Name = "Three"
        Assert.True(mEditor.SaveChanges(mStep, False))
        Assert.Equal("Three", mStep.Name)
        Assert.False(mEditor.StepIsDirty)
        Assert.Equal(New String() {"Two > One False", "One > Three True"}, ends)
    End Sub

End Class

''' <summary>
''' PropertyReflection over a step.
''' </summary>
Public Class PropertyReflectionTests

    <Fact>
    Public Sub PropertiesReadAsStrings_AndSetBackWithConversion()
        Dim pStep As New StepInfo("One")
        Dim reflection As New PropertyReflection(pStep)
        ' Each property is read as its string form and keyed by its name, so a Boolean comes back
        ' as "True".
        Dim values As Specialized.NameValueCollection = reflection.GetPropertiesAsStringValue()
        Assert.Equal("One", values("Name"))
        Assert.Equal("True", values("UsingEditTemplates"))

        Assert.True(reflection.SetValue("Name", "Two"))
        ' A string for a Boolean is stored through the converter, and that is reported as False.
        Assert.False(reflection.SetValue("UsingClassicSnapping", "True"))
        Assert.True(pStep.UsingClassicSnapping)
        ' A property that cannot take the value is reported as not set.
        Assert.False(reflection.SetValue("LastEditLabel", "x"))
        ' Nothing given to a setter that refuses it is reported as not set.
        Assert.False(New PropertyReflection(New Windows.Forms.Timer()).SetValue("Interval", Nothing))

        Dim pCopy As New StepInfo()
        ' SetValues applies each name and value to another step and returns a "True" or "False"
        ' result per name, matching SetValue's results.
        Dim results As Specialized.NameValueCollection = New PropertyReflection(pCopy).SetValues(reflection.GetPropertyValues())
        Assert.Equal("True", results("Name"))
        Assert.Equal("False", results("LastEditLabel"))
        Assert.Equal("Two", pCopy.Name)
        Assert.True(pCopy.UsingClassicSnapping)
        ' With no object, ConvertValueToString gives an empty string instead of throwing.
        Assert.Equal("", New PropertyReflection(Nothing).ConvertValueToString("Name", "x"))
    End Sub

End Class

#Region "Classes for reflection and construction of property key, value pair maps"
''' <summary>
''' Wraps one object; with Nothing contained, every method returns "", False or an empty
''' collection.
''' </summary>
Friend Class PropertyReflection
    Dim mpObject As Object

    Public Sub New(ByVal objContained As Object)
        mpObject = objContained
    End Sub

    'given a property name, get its type converter and convert to a string
    Public Function ConvertValueToString(ByVal PropertyName As String, ByVal PropertyValue As Object) As String

        'if there is no object, there is no conversion
        If mpObject Is Nothing Then Return ""

        'create the property collection
        Dim allProps As ComponentModel.PropertyDescriptorCollection = _
            ComponentModel.TypeDescriptor.GetProperties(mpObject)

        'now if the desired property exists on the object, then get its converter
        ' and convert the value
        For Each propItem As ComponentModel.PropertyDescriptor In allProps
            ' CompareTo is case-sensitive and uses the current culture, so the name must match
            ' in case.
            If (propItem.Name.CompareTo(PropertyName) = 0) Then
                Dim tc As ComponentModel.TypeConverter = propItem.Converter
                If ((tc Is Nothing) OrElse (Not tc.CanConvertTo(GetType(String)))) Then
                    ' Leaving the loop falls through to the converter of the value's own type.
                    Exit For
                End If
                Return tc.ConvertToString(PropertyValue)
            End If
        Next

        'if we got this far, then use the converter of the value's own type
        Dim valueTypeConv As ComponentModel.TypeConverter = _
            ComponentModel.TypeDescriptor.GetConverter(PropertyValue)
        If valueTypeConv.CanConvertTo(GetType(String)) Then
            Return valueTypeConv.ConvertToString(PropertyValue)
        End If

        'ok, just use tostring
        Return PropertyValue.ToString()

    End Function

    'given a property name, determine if the object even has the property
    'and set its value to whatever is supplied as the property value
    Public Function SetValue(ByVal PropertyName As String, _
                              ByVal PropertyValue As Object) As Boolean

        'if the object to manipulate is nothing, then return
        If mpObject Is Nothing Then Return False

        'initialize a return value
        Dim bSet As Boolean = False

        'create the property collection
        Dim allProps As ComponentModel.PropertyDescriptorCollection = _
            ComponentModel.TypeDescriptor.GetProperties(mpObject)

        'now if the desired property exists on the object, then set its value
        ' sometimes the setting of the value may fail (or the object property
        ' setter may complain) so catch the setting within a try/catch block 
        ' and try an alternate route
        For Each propItem As ComponentModel.PropertyDescriptor In allProps
            If (propItem.Name.CompareTo(PropertyName) = 0) Then
                ' A read-only property returns False without logging anything.
                If (propItem.IsReadOnly) Then Exit For
                Try
                    ' bSet turns True only when this direct set succeeds, so a value stored
                    ' through the converter below still returns False.
                    propItem.SetValue(mpObject, PropertyValue)
                    bSet = True
                Catch ex As Exception
                    ' reflection didn't work for this type, conversion required
                    LogException("SetValue [" & PropertyName & "] Exception: ", ex)

                    'if reflection didn't work, then maybe we have to convert from
                    ' whatever datatype we were given to the actual data type,
                    ' using the property's converter or else the converter
                    ' of the given value's type
                    Dim tc As ComponentModel.TypeConverter
                    ' VB applies Not after Is, so this reads Not (Converter Is Nothing) and
                    ' takes the property's converter whenever one exists.
                    If (Not (propItem.Converter) Is Nothing) Then
                        tc = propItem.Converter
                    Else
                        tc = ComponentModel.TypeDescriptor.GetConverter(PropertyValue)
                    End If
                    If Not (tc Is Nothing) Then
                        'there is a converter of some kind
                        If PropertyValue IsNot Nothing AndAlso tc.CanConvertFrom(PropertyValue.GetType) Then
                            ' An exception thrown by this conversion or set is not caught here
                            ' and leaves SetValue.
                            propItem.SetValue(mpObject, tc.ConvertFrom(PropertyValue))
                        Else
                            Log("Can't do the conversion for >" & Convert.ToString(PropertyValue) & "<")
                        End If
                    Else
                        'nothing to do here, we are done
                        Log("Can't do the conversion for >" & PropertyValue.ToString() & "<")
                    End If
                End Try
                ' Only the first descriptor whose name matches is handled, whether or not the
                ' set worked.
                Exit For
            End If
        Next

        Return bSet

    End Function

    'set the collection of values
    Public Function SetValues(ByVal dictProperties As ICollection) As Specialized.NameValueCollection
        Dim nvc As New Specialized.NameValueCollection(dictProperties.Count)

        'If the contained object is nothing, then return nothing
        If mpObject Is Nothing Then Return nvc

        'now set every property to its value in the dictionary
        For Each de As DictionaryEntry In dictProperties
            ' Every entry must be a DictionaryEntry with a String key; the Boolean result is
            ' stored as "True" or "False", and a repeated key gets its results joined under
            ' one name.
            nvc.Add(de.Key, SetValue(CType(de.Key, String), de.Value))
        Next

        Return nvc
    End Function

    'get the collection of properties, accounting for type converters
    Public Function GetPropertiesAsStringValue() As Specialized.NameValueCollection
        ' Property names come from reflection here but are matched against TypeDescriptor
        ' properties in ConvertValueToString; an indexed property makes GetValue throw.
        Dim nvc As New Specialized.NameValueCollection()

        'If the contained object is nothing, then return nothing
        If (mpObject Is Nothing) Then Return nvc

        'get the property array
        For Each pi As Reflection.PropertyInfo In mpObject.GetType().GetProperties()
            'if a converter exists to convert to a string, then use it
            nvc.Add(pi.Name, ConvertValueToString(pi.Name, pi.GetValue(mpObject, Nothing)))
        Next

        Return nvc
    End Function

    'a line of code that guarantees we aren't going to get nothing back
    ' even if mpobject is nothing
    Public Function GetPropertyValues() As System.Collections.ICollection
        ' Values are stored unconverted, and enumerating this dictionary yields
        ' DictionaryEntry items, so the result can be passed straight back to SetValues.
        Dim dictProperties As New Specialized.HybridDictionary()

        'If the contained object is nothing, then return nothing
        If mpObject Is Nothing Then Return dictProperties

        'now create the property map
        For Each pi As Reflection.PropertyInfo In mpObject.GetType().GetProperties()
            'add each property to the dictionary
            ' with the key being the name of the
            ' property and the value being the value of the object
            dictProperties.Add(pi.Name, pi.GetValue(mpObject, Nothing))
        Next

        Return dictProperties
    End Function

    'log section
    Protected Overridable Overloads Sub Log(ByVal sMsg As String)
        ' Overridable so a subclass can send messages elsewhere.
        Esri.Apf.Common.Logging.NewLogger.DefaultLogger.Log(sMsg)
    End Sub
    Protected Overridable Overloads Sub LogException(ByVal sMsg As String, ByVal ex As System.Exception)
        Esri.Apf.Common.Logging.NewLogger.DefaultLogger.LogException(sMsg, ex)
    End Sub
End Class
#End Region

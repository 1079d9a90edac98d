Imports Types
Imports ComVectorLib1

''' <summary>
''' This module splits the two-element MaxAudioLevel list into the MaxAudio1 and MaxAudio2 fields,
''' then joins them back. It works only on record 1 of item 44.
''' </summary>
Module modPersonalityOptions

    '''<summary>
    '''Gets values for the GenerateMicGain derived field.
    ''' </summary>
    ''' <param name="provider">Instance of IProvider.</param>
    ''' <remarks>
    '''Asks the provider for a pointer to the current item and populates 2 fields for the current record number.
    ''' </remarks>
    Sub GetGenerateMicGain(ByVal provider As Iprovider)
        Dim personalitiesItem As IdbItem    'Item 44
        Dim maxAudioLevelList As VLong   'Two-element list containing the level of gain in db applied to this personality

        personalitiesItem = provider.Items(44)
        ' The list must hold at least two elements, or the index 1 read below fails.
        maxAudioLevelList = personalitiesItem.Fields("MaxAudioLevel").ValueNumList(1)
        ' Element 0 goes to MaxAudio1 and element 1 to MaxAudio2. SetGenerateMicGain relies on
        ' this order.
        personalitiesItem.Fields("MaxAudio1").ValueLong(1) = maxAudioLevelList(0)
        personalitiesItem.Fields("MaxAudio2").ValueLong(1) = maxAudioLevelList(1)
        maxAudioLevelList = Nothing
        personalitiesItem = Nothing
    End Sub

    ''' <summary>
    '''Sets values for the Personalities:MaxAudioLevel
    ''' </summary>
    ''' <param name="provider">Instance of IProvider.</param>
    ''' <remarks>
    '''Asks the provider for a pointer to the current item and populates 2 fields for the current record number.
    ''' </remarks>
    Sub SetGenerateMicGain(ByVal provider As Iprovider)
        Dim maxAudioLevelList As VLong = New VLong()
        Dim personalitiesItem As IdbItem    'Item 44
        maxAudioLevelList.Capacity = 2
        personalitiesItem = provider.Items(44)
        ' The add order sets the list positions: MaxAudio1 must go first so that it lands back at
        ' index 0.
        maxAudioLevelList.Add(personalitiesItem.Fields("MaxAudio1").ValueLong(1))
        maxAudioLevelList.Add(personalitiesItem.Fields("MaxAudio2").ValueLong(1))
        ' This replaces the whole stored list with exactly these two values.
        personalitiesItem.Fields("MaxAudioLevel").ValueNumList(1) = maxAudioLevelList

        personalitiesItem = Nothing
        maxAudioLevelList = Nothing
    End Sub

End Module

''' <summary>
''' The radio jobs the progress dialog runs.
''' </summary>
Public Enum eInterrogationType
    eInterrogateRadio
    eReadRadio
    eProgramRadio
    eReadFLC
    eWriteFLC
    eSFEReadFLC
    eProgramPersonalAddressBook
End Enum

''' <summary>
''' The clipboard operations a field offers.
''' </summary>
<Flags()>
Public Enum eEditFlags
    eNONE = 0
    eCUT = 1
    eCOPY = 2
    ePASTE = 4
    eDELETE = 8
End Enum

''' <summary>
''' What GetComboItemsByUIID gives: the field's items, or the transform of its value.
''' </summary>
Public Enum ComboItemsType
    items
    Transform
End Enum

''' <summary>
''' The answer for one device of a multi-device radio.
''' </summary>
Public Enum selectDeviceCheckboxStates
    eEnable
    eDisable
End Enum

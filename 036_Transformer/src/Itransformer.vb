Imports Garteno.DataSchema
Imports XpaCore

''' <summary>
''' The configuration engine as its hosts (the main window's screens and the command-line
''' interface) use it: the tier and its data file, the fields by UIID and their records, the
''' validation, the radio, feature licences and settings.
''' </summary>
Public Interface Itransformer

    ''' <summary>
    ''' A message for the user; a handler sets Answer.
    ''' </summary>
    Event MsgBox(Prompt As String, Buttons As MsgBoxStyle, ByRef Answer As MsgBoxResult)

#Region "Tier and data file"

    ''' <summary>
    ''' Makes tierName the tier (with its default data when loadDefaults). An empty name leaves
    ''' the engine without a tier. With confirmChange, the user confirms first when the data has
    ''' unsaved changes. False when the tier cannot be made.
    ''' </summary>
    Function RequestTierChange(tierName As String, Optional confirmChange As Boolean = True, Optional loadDefaults As Boolean = True) As Boolean

    ''' <summary>
    ''' Moves the data to the tier key "Tier" or "Tier.Version".
    ''' </summary>
    Function TransferToTier(tierKey As String) As Boolean

    ReadOnly Property TierName As String
    ReadOnly Property TierVersion As String
    ReadOnly Property TierDataFile As String
    Property TierHasChanges As Boolean
    ''' <summary>The tier's database versions (four digits, newest last); empty without a tier.</summary>
    ReadOnly Property TierVersions As IEnumerable(Of String)
    ReadOnly Property FormsCollection As FormsCollection
    ReadOnly Property SupportedDataFileExtensions As IEnumerable(Of String)
    Function DataFileExtension() As String
    Function IsProgTier() As Boolean
    Property FactoryMode As Boolean
    Property FactoryLevel As Short
    Property UpdateUIOnFieldChange As Boolean
    ReadOnly Property CurrentRadioSerialNumber As Integer
    ReadOnly Property CalibrationParametersVersion As String
    Property SysKeyFileDirectory As String

    ''' <summary>
    ''' Reads a data file's header: the radio, tier, database version, calibration version and
    ''' schema it names and whether it has a password. False, with errorText, when the file is not
    ''' a data file of a known tier.
    ''' </summary>
    Function GetFileHeader(fileName As String, ByRef radioName As String, ByRef tierName As String, ByRef databaseVersion As String,
                           ByRef calibrationVersion As String, ByRef schemaName As String, ByRef errorText As String,
                           ByRef passwordProtected As Boolean, ignoreFleetPro As Boolean) As Boolean

    ''' <summary>
    ''' Loads a data file of tierName at databaseVersion, changing tier where it is another one.
    ''' </summary>
    Function RequestReadFile(fileName As String, tierName As String, databaseVersion As String, password As String) As Boolean

    ''' <summary>
    ''' Saves the data at databaseVersion (the tier's own when empty). With generateFleetFiles,
    ''' fileName is a folder and a file is saved there for each radio of the fleet spreadsheet.
    ''' </summary>
    Function SaveFile(fileName As String, comments As String, databaseVersion As String, password As String,
                      generateFleetFiles As Boolean, overwrite As Boolean) As Boolean
    Function GenerateQuickRefCard(fileName As String, Optional tierDeviceId As Integer = 0) As Boolean

    Sub Commit(Optional formName As String = "", Optional sender As Object = Nothing)
    Sub Rollback(formName As String)
    Sub SaveSetting(name As String, value As Object)
    Function GetSetting(name As String, Optional defaultValue As String = "") As String

#End Region

#Region "Fields by UIID"

    Function DoesFieldExist(uiid As String) As Boolean
    Function GetValueByUIID(uiid As String, Optional recordNumber As Integer = 1) As Object
    Function SetValueByUIID(uiid As String, value As Object, Optional recordNumber As Integer = 1, Optional displayErrorMessage As Boolean = True,
                            Optional bNormaliseForEntrySetting As Boolean = False, Optional checkForSideEffect As Boolean = True) As Boolean
    Function SetValues(values As IEnumerable(Of Pair(Of IFleetMapping, String))) As ValidationResult
    Function GetRecordCountByUIID(uiid As String) As Integer
    Function GetRecordCountByItem(item As Garteno.DataSchema.dsdbm_items_main) As Integer
    Function GetRecordNumberByMatch(itemId As Integer, uiids As String(), values As Object()) As Integer
    Function GetEnabledDisabledByUIID(uiid As String, Optional recordNumber As Integer = 1) As Boolean
    Function GetEnabledDisabledByGridId(gridId As String) As Boolean
    Function GetEnabledDisabledByTriggerId(triggerId As String, recordNumber As Integer) As Boolean
    Function GetComboItemsByUIID(uiid As String, recordNumber As Integer, ByRef items As ComboItems) As Boolean
    Function GetComboItemsByUIID(uiid As String, recordNumber As Integer, ByRef items As ComboItems, ByRef itemsType As ComboItemsType) As Boolean
    Function GetArrayValues(uiidList As String, row As DataRow, ByRef enabledStates As List(Of List(Of Boolean)), enabledByCell As Boolean(), recordNumber As Integer) As Boolean
    Function GetArrayValues(uiidList As String, table As DataTable, ByRef enabledStates As List(Of List(Of Boolean)), enabledByCell As Boolean(), recordNumber As Integer) As Boolean
    Function GetFieldLabel(uiid As String) As String
    Function GetLabelByUIID(uiid As String) As String
    Function GetTierLabelByUIID(uiid As String) As String
    Function GetNavLabelByUIID(uiid As String) As String
    Function GetUIValidationByUIID(uiid As String) As String
    Function GetHelpIdByUIID(uiid As String) As Integer
    Function GetUIWidthByUIID(uiid As String) As Integer
    Function GetMaxRangeByUIID(uiid As String) As Integer
    Function GetMinRangeByUIID(uiid As String) As Integer
    Function GetStepByUIID(uiid As String) As Integer
    Function GetFactoryVisible(uiid As String) As Short
    Function GetCustVisInFact(uiid As String) As Boolean
    Function GetFieldDefinitionsByUiidOrFieldId(uiidOrFieldId As String, databaseVersion As String) As IEnumerable(Of FieldDefinition)
    Function GetReadOnlyItemDefinitions(databaseVersion As String) As IEnumerable(Of ItemDefinition)

#End Region

#Region "Records"

    Function AddRecordByUIID(uiid As String, gridId As String, ByRef recordNumber As Integer) As Boolean
    Function InsertRecordByUIID(uiid As String, recordNumber As Integer, gridId As String) As Boolean
    Function RepeatRecordByUIID(uiid As String, recordNumber As Integer, gridId As String) As Boolean
    Function DeleteRecordsByUIID(uiid As String, gridId As String, recordNumbers As IEnumerable(Of Integer)) As Boolean
    Sub MoveRecordUpByGridId(gridId As String, currentRow As Integer)
    Sub MoveRecordDownByGridId(gridId As String, currentRow As Integer)
    Sub SortByUIID(uiid As String, ByRef cursorPosition As Integer)
    Sub SwapRecords(itemId As Integer, recordNumber1 As Integer, recordNumber2 As Integer)
    Sub BeginImportRecordByPaste(gridId As String, uiids As IEnumerable(Of String), disabledColumns As IEnumerable(Of String), text As String,
                                 recordNumbers As IEnumerable(Of Integer), completed As Action)

#End Region

#Region "Validation, triggers and focus"

    Function FormValidationByFormName(userControlName As String, Optional formName As String = "", Optional closingForm As Boolean = True,
                                      Optional isParentNavigatorChange As Boolean = False) As Boolean
    Function PermissionToOpenFormByFormName(userControlName As String, Optional formName As String = "") As Boolean
    Function FinalValidation() As Boolean
    Function ExecuteTrigger(triggerId As String, recordNumber As Integer, ParamArray arguments As Object()) As Boolean
    Sub BeginExecuteTrigger(triggerId As String, recordNumber As Integer, arguments As Object())
    Function EnterFocusByUIID(uiid As String, value As Object, recordNumber As Integer) As Boolean
    Function ExitFocusByUIID(uiid As String, value As Object, recordNumber As Integer) As Boolean
    Sub GotFocus(uiid As String)
    Sub LostFocus(uiid As String)
    Function GetInstructions(instructionSetId As String) As IEnumerable(Of String)
    Function GetParameterForConnectedRadio(tableName As String, parameterName As String) As String

#End Region

#Region "Radio"

    Function InterrogateRadio(Optional RadioChecked As Boolean = False) As IRadioInfo
    Function InterrogateRadioForDevices(Optional RadioChecked As Boolean = False) As IEnumerable(Of IRadioInfo)
    Function RequestReadRadio(Optional reset As Boolean = True, Optional UpdateRadioInfo As Boolean = True) As Boolean
    Function RequestProgramRadio(parameters As ProgrammingParameters) As Boolean
    Function ReadRadioTierAndBand(reset As Boolean) As Boolean
    Function ReadRadioAndSaveAtRadioVersion(reset As Boolean, filePath As String) As Boolean
    Function ResetRadio(force As Boolean) As Boolean
    Function GetFrequencyBandName() As String
    Sub CancelAsyncCmd()
    Function ReadFLC(ByRef radioModel As String, ByRef serialNumber As String, ByRef featureCodeResults As String) As Integer

#End Region

#Region "Feature licences and trunking keys"

    ReadOnly Property SfeProcessor As SfeProcessor
    Function GetSoftwareFeatures(forRadioData As Boolean) As IEnumerable(Of SoftwareFeatureEnabler)
    Function EnableFeature(featureLicenceCodeBinary As String, serialNumber As Integer, ByRef deviceId As Integer) As ValidationResult
    Function DisableFeature(hexFeatureCode As String, ByRef featureLicenceCode As String, deviceId As Integer) As ValidationResult
    Function GetEnableFeatureCommand(featureLicenceCode As String) As String
    Function GetConnectedTrunkingKeysInformation() As DataTable
    Function HaveDuplicateKeysBeenDetected() As Boolean
    Function IsLockedOutTrunkingKeyAttached() As Boolean
    Function GetTrunkingKeyRestrictions(keySerialNumber As Long, uiid As String) As DataTable
    Function ShowDatabaseForm(parentForm As Object) As Boolean
    ReadOnly Property FleetPro As IFleetPro

#End Region

#Region "Messages to the host"

    Sub OnMsgBox(prompt As String, style As MsgBoxStyle)
    Sub OnMsgBox(prompt As String, style As MsgBoxStyle, ByRef answer As MsgBoxResult)
    Function RaiseGeneralDialog(prompt As String, style As MsgBoxStyle, args As String()) As MsgBoxResult
    Sub RaiseFieldHasChanged()
    Sub RaiseMouseHourglass()
    Sub RaiseMouseDefault()
    Sub MouseHourglass()
    Sub MouseDefault()

#End Region

End Interface

Imports TerminalSupportSoftwareResources.Properties
Imports Types
Imports Xunit

''' <summary>
''' clsValidator through its Ivalidator contract, on a fake tier (see Fake).
''' </summary>
Public Class ValidatorTests

    ''' <summary>
    ''' xUnit builds a new test class instance for each test, so every test starts with both lists
    ''' empty.
    ''' </summary>
    Private ReadOnly _messages As New List(Of String)
    Private ReadOnly _calls As New List(Of String)

    ''' <summary>
    ''' The item may be Nothing for tests that never touch records; exclusive becomes the per-record
    ''' values of the ANR field.
    ''' </summary>
    Private Function NewValidator(ByVal item As IdbItem, Optional ByVal exclusive As Integer() = Nothing) As Ivalidator
        Dim fields As New Dictionary(Of String, IdbField) From {
            {"Label", Fake.Field(VType.VTString, 2, 8, 0, "ABCDEFGHIJKLMNOPQRSTUVWXYZ ")},
            {"Power", Fake.Field(VType.VTLong, 0, 50, 5, "0123456789", "W")},
            {"Colour", Fake.Field(VType.VTLong, 0, 255, 1, "0123456789")},
            {"Offset", Fake.Field(VType.VTDouble, 0, 10, 0.5, "0123456789.")},
            {"ANR", Fake.Field(VType.VTLong, 0, 1, 1, "01", values:=exclusive)}}
        ' The tier is set right after construction, so every later call sees the fields, the
        ' messenger and the tier validator.
        Dim validator As Ivalidator = New clsValidator()
        validator.Tier = Fake.Tier(fields, item, _messages, _calls)
        Return validator
    End Function

    <Fact>
    Public Sub TextFieldsAreCheckedForLengthAndCharacters()
        Dim validator = NewValidator(Nothing)

        ' "NORTH   " is eight characters, the maximum, and spaces are allowed; "NORTHERNMOST" has
        ' 12 characters, "N" has one against a minimum of 2, and "North" has lower-case letters
        ' that are not in the allowed set.
        Assert.True(validator.ValidatingByUIID("Label", "NORTH   ", 1))
        Assert.False(validator.ValidatingByUIID("Label", "NORTHERNMOST", 1))
        Assert.False(validator.ValidatingByUIID("Label", "N", 1))
        Assert.False(validator.ValidatingByUIID("Label", "North", 1))
        ' The messenger labels each field as its uiid plus " label", so each message is expected
        ' with "Label label".
        Assert.Equal({String.Format(Resources.Validation_TheIsTooLong, "Label label"),
                      String.Format(Resources.Validation_TheIsTooShort, "Label label"),
                      String.Format(Resources.Validation_TheContainsInvalidCharacters, "Label label")}, _messages)
    End Sub

    <Fact>
    Public Sub NumericFieldsAreCheckedForValueRangeAndStep()
        Dim validator = NewValidator(Nothing)

        ' 25 lies within 0 to 50 and is a multiple of 5; "" has no value, "2x" is not numeric, 55
        ' is above 50 and 12 is not a multiple of 5, each giving one message.
        Assert.True(validator.ValidatingByUIID("Power", "25", 1))
        Assert.False(validator.ValidatingByUIID("Power", "", 1))
        Assert.False(validator.ValidatingByUIID("Power", "2x", 1))
        Assert.False(validator.ValidatingByUIID("Power", "55", 1))
        Assert.False(validator.ValidatingByUIID("Power", "12", 1))
        ' The range message puts a leading space before the units, so Power's "W" is shown as "
        ' W".
        Assert.Equal({String.Format(Resources.Validation_TheMustHaveValue, "Power label"),
                      String.Format(Resources.Validation_TheMayOnlyContainNumericValue, "Power label"),
                      String.Format(Resources.The_Tk0_MustBeAValueWithinTheRange_Tk1_To_Tk2__Tk3_, "Power label", "0", "50", " W"),
                      String.Format(Resources.Info_MustHaveStepOf, "Power label", "5")}, _messages)
        Assert.All(_messages.Take(2), Sub(message) Assert.Contains("Power label", message))
    End Sub

    <Fact>
    Public Sub AFractionalStepAcceptsItsMultiplesAndRefusesOtherValues()
        Dim validator = NewValidator(Nothing)

        ' 2.5 is five steps of 0.5, while 2.3 is 4.6 steps and is refused.
        Assert.True(validator.ValidatingByUIID("Offset", 2.5, 1))
        Assert.False(validator.ValidatingByUIID("Offset", 2.3, 1))
        ' The step is shown with Double.ToString in the current culture, so the expected text
        ' follows the test machine's decimal symbol.
        Assert.Equal({String.Format(Resources.Info_MustHaveStepOf, "Offset label", 0.5.ToString())}, _messages)
    End Sub

    <Fact>
    Public Sub AHexValueIsCheckedAgainstItsRawFieldAndTheLimitsAreShownInHex()
        Dim validator = NewValidator(Nothing)

        ' The label comes from "ColourHex" and the bounds from the raw "Colour" field (0 to 255):
        ' "FF" is 255 and passes, "100" is 256 and fails, and the limits are shown in hex with no
        ' units.
        Assert.True(validator.ValidatingByUiidHex("ColourHex", "FF", 1, "Colour"))
        Assert.False(validator.ValidatingByUiidHex("ColourHex", "100", 1, "Colour"))
        Assert.Equal({String.Format(Resources.The_Tk0_MustBeAValueWithinTheRange_Tk1_To_Tk2__Tk3_, "ColourHex label", "0", "FF", String.Empty)}, _messages)
    End Sub

    <Fact>
    Public Sub AnAddBeyondTheRecordLimitIsRefused()
        ' A count of 16 already equals the maximum of 16, so the add is refused with a message and
        ' the tier is never called.
        Assert.False(NewValidator(Fake.Item("Channels", 1, 16, 16)).RequestAddRecord(7))
        Assert.Equal({String.Format(Resources.Info_MaximumNumberAllowedIs, "Channels", "TM8200 mobile radio", "16")}, _messages)
        Assert.Empty(_calls)

        ' With 15 records the add is allowed, and the tier's AddRecord is expected to receive 7
        ' and the count of 15.
        Assert.True(NewValidator(Fake.Item("Channels", 1, 16, 15)).RequestAddRecord(7))
        Assert.Equal({"AddRecord(7,15)"}, _calls)
    End Sub

    <Fact>
    Public Sub ADeleteDownToTheMinimumIsRefusedAndSilentlySoWhenTheMinimumIsZero()
        ' Deleting the only record of three different items: with a minimum of 1 the message says
        ' not all may be deleted, with a minimum of 2 it gives the minimum, and with a minimum of
        ' 0 no message is added.
        Assert.False(NewValidator(Fake.Item("Zones", 1, 8, 1)).RequestDeleteRecords(3, {1}))
        Assert.False(NewValidator(Fake.Item("Zones", 2, 8, 2)).RequestDeleteRecords(3, {1}))
        Assert.False(NewValidator(Fake.Item("Zones", 0, 8, 0)).RequestDeleteRecords(3, {1}))
        Assert.Equal({String.Format(Resources.Info_CannotDeleteAllOfThe, "Zones"),
                      String.Format(Resources.Info_MinimumNumberAllowedIs, "Zones", "TM8200 mobile radio", "2")}, _messages)
        Assert.Empty(_calls)

        ' Three records less two leaves one, which meets the minimum of 1, so the delete passes on
        ' to the tier.
        Assert.True(NewValidator(Fake.Item("Zones", 1, 8, 3)).RequestDeleteRecords(3, {2, 3}))
        Assert.True(NewValidator(Nothing).FinalValidation())
        Assert.Equal({"DeleteRecords(3,2,3)", "RunFinalValidation()"}, _calls)
    End Sub

    <Fact>
    Public Sub ADeleteOfSeveralRecordsThatWouldGoBelowTheMinimumIsRefused()
        ' Three records less two leaves one, below the minimum of 2.
        Assert.False(NewValidator(Fake.Item("Zones", 2, 8, 3)).RequestDeleteRecords(3, {1, 2}))
        Assert.Equal({String.Format(Resources.Info_MinimumNumberAllowedIs, "Zones", "TM8200 mobile radio", "2")}, _messages)
        Assert.Empty(_calls)
    End Sub

    <Fact>
    Public Sub SwitchingOnOneOfTwoExclusiveFieldsSwitchesTheOtherOffOnceTheUserAgrees()
        ' The array is the ANR field's own storage: record 1 holds 0 and record 2 holds 1.
        Dim anr = {0, 1}
        Dim validator = NewValidator(Nothing, anr)

        ' ANR is off for record 1, so there is no conflict and no question is asked; for record 2
        ' it is on, so one message is shown, answered Yes, and ANR record 2 is set to 0.
        Assert.True(validator.ValidateMutualExclusiveFields("Companding", "ANR", 1, 1))
        Assert.Empty(_messages)
        Assert.True(validator.ValidateMutualExclusiveFields("Companding", "ANR", 1, 2))
        Assert.Equal({0, 0}, anr)
        Assert.Single(_messages)
    End Sub

    <Fact>
    Public Sub DeferredChangesRunOnceInTheOrderTheyWereAdded()
        Dim validator = NewValidator(Nothing)
        validator.AddSideEffect(Sub() _calls.Add("first"))
        validator.AddSideEffect(Sub() _calls.Add("second"))
        ' The second run adds nothing, so running the deferred changes empties the list, and
        ' ClearSideEffects drops pending ones before they run.
        validator.RunSideEffects()
        validator.RunSideEffects()
        validator.AddSideEffect(Sub() _calls.Add("dropped"))
        validator.ClearSideEffects()
        validator.RunSideEffects()

        Assert.Equal({"first", "second"}, _calls)
    End Sub

End Class

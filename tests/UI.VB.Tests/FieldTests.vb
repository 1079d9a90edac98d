Imports Xunit

''' <summary>
''' The VB field controls, as the screens' enabler drives them through the core's Ifield.
''' </summary>
Public Class FieldTests

    <Fact>
    Public Sub CheckboxTakesAnyNonzeroValueAsCheckedAndIsEnabledAgain()
        ' The checkbox is driven only through Ifield, as the enabler drives it, and a value of 5
        ' is expected to read back as 1.
        Using box As New Global.UI.fldCheckboxField()
            Dim field As Global.UI.Ifield = box
            field.SetValue(5)
            Assert.Equal(CShort(1), field.GetValue())

            ' The field is hidden first, so the visibility check shows that SetEnabled also makes
            ' it visible again.
            field.SetInvisible()
            field.SetEnabled()
            Assert.True(field.GetEnabled())
            Assert.True(field.GetVisible())
        End Using
    End Sub

    <Theory>
    <InlineData("UI.fldComboField", "Label1")>
    <InlineData("UI.fldSliderField", "Slider1")>
    <InlineData("UI.fldSliderField", "cmdUp")>
    <InlineData("UI.fldSliderField", "cmdDown")>
    Public Sub AFieldHiddenAndThenDisabledShowsAllItsPartsAgain(fieldType As String, part As String)
        ' The type is looked up by name in the assembly that holds fldBaseField, so one theory
        ' covers both field types; the True argument makes a missing name throw.
        Using control = DirectCast(Activator.CreateInstance(GetType(Global.UI.fldBaseField).Assembly.GetType(fieldType, True)), Control)
            Dim field = DirectCast(control, Global.UI.Ifield)
            field.SetInvisible()
            field.SetDisabled()
            Assert.True(field.GetVisible())
            ' Find searches every nested control, and Single fails unless exactly one part has
            ' that name.
            Assert.True(control.Controls.Find(part, True).Single().Visible)
        End Using
    End Sub

End Class

Imports Xunit

''' <summary>
''' The VB field controls, as the screens' enabler drives them through the core's Ifield.
''' </summary>
Public Class FieldTests

    <Fact>
    Public Sub CheckboxTakesAnyNonzeroValueAsCheckedAndIsEnabledAgain()
        Using box As New Global.UI.fldCheckboxField()
            Dim field As Global.UI.Ifield = box
            field.SetValue(5)
            Assert.Equal(CShort(1), field.GetValue())

            field.SetInvisible()
            field.SetEnabled()
            Assert.True(field.GetEnabled())
            Assert.True(field.GetVisible())
        End Using
    End Sub

End Class

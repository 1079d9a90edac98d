Imports TerminalSupportSoftwareResources.Properties

Module modvalCalInstructions
    ''' <summary>
    ''' Two steps in order: calibrate with the radio lying level, then accept or reject the changes.
    ''' </summary>
    Public Function MoveSenseInstructions(objTier As Types.Itier) As Generic.IEnumerable(Of String)
        Return New String() _
        {
            Resources.cal_PlaceYourPortableOnALevelSurfaceLcdSideOnTheSurfaceThenClickTheCalibrateButtonToEnsureThereIsLit,
            Resources.cal_FromTheToolbarClickAcceptGreenTickButtonToSaveChangesOrRejectRedArrowToCancel
        }
    End Function

End Module

Imports XpaCore.CommonTier
Imports T8200
Imports TerminalSupportSoftwareResources.Properties

''' <summary>
''' Controls reference card that passes its three control resources to the base card and takes its
''' custom label pairs from key settings.
''' </summary>
Public Class TM9000QuickReferenceCard
    Inherits PDFQuickReferenceCard

    Public Sub New()
        MyBase.New(Resources.TP9100_PortableControls, Resources.TM9100_Mobile_Controls_Information, Resources.TM9100HandHeldControlHeadInfo)
    End Sub

    Protected Overrides Function GetCustomLabelCombinations(provider As Types.Iprovider) As IEnumerable(Of CustomLabelCombination)
        Return gobjLocalTier.KeySettings.DmrCustomLabelPairsVirtual(provider)
    End Function
End Class

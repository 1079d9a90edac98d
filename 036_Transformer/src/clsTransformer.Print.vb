Partial Public Class clsTransformer

    ''' <summary>
    ''' The tier's quick reference card for the device tierDeviceId (XpaCore.DeviceId), written as
    ''' a PDF to fileName; False without a tier or where the tier writes none.
    ''' </summary>
    Private Function GenerateQuickRefCard(fileName As String, Optional tierDeviceId As Integer = 0) As Boolean Implements Itransformer.GenerateQuickRefCard
        Return mobjTier IsNot Nothing AndAlso mobjTier.GenerateQuickRefCard(fileName, tierDeviceId)
    End Function

End Class

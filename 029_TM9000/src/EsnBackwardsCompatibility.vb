Public Class EsnBackwardsCompatibility

    Private _esnManufacturersCode As Integer
    Private _esnModelNumber As Integer
    Private _esnSerialNumber As Integer
    Private _esnCheckbits As Integer
    Private _valuesStored As Boolean

    ' This is a real bodge, should fix the translation table, but we don't need to export esn information
    ' this backwards compatible class is only used to protect the derived esn field from being overwritten
    ' during an import operation - only the primary block values (serial number, manufacturers code, model number, checkbits) should be
    ' imported.
    ' Once the esn field is removed from the storage format then remove this class as it will become redundant.
    Public Overridable Sub StoreEsnInformation(ByVal provider As Types.Iprovider)

        Dim configItem As Types.IdbItem

        ' CType throws if the provider is not also an IPartitionReader. Restore reads the same
        ' item, so it should be given the same provider.
        configItem = CType(provider, Types.IPartitionReader).Items.Item(99)
        _esnManufacturersCode = configItem.Fields.Item("DSDBM_MPT_ESN_MANUFACTURERS_CODE").ValueLong(1)
        _esnModelNumber = configItem.Fields.Item("DSDBM_MPT_ESN_MODEL_NUMBER").ValueLong(1)
        _esnSerialNumber = configItem.Fields.Item("DSDBM_MPT_ESN_SERIAL_NUMBER").ValueLong(1)
        _esnCheckbits = configItem.Fields.Item("DSDBM_MPT_ESN_CHECKBITS").ValueLong(1)

        ' A second store replaces the saved values.
        _valuesStored = True

    End Sub


    Public Overridable Sub RestoreEsnInformation(ByVal provider As Types.Iprovider)

        Dim configItem As Types.IdbItem

        ' Writes back only after a StoreEsnInformation call that no ClearEsnInformation call has
        ' followed. Otherwise the record keeps whatever the import wrote.
        If _valuesStored Then
            configItem = CType(provider, Types.IPartitionReader).Items.Item(99)
            configItem.Fields.Item("DSDBM_MPT_ESN_MANUFACTURERS_CODE").ValueLong(1) = _esnManufacturersCode
            configItem.Fields.Item("DSDBM_MPT_ESN_MODEL_NUMBER").ValueLong(1) = _esnModelNumber
            configItem.Fields.Item("DSDBM_MPT_ESN_SERIAL_NUMBER").ValueLong(1) = _esnSerialNumber
            configItem.Fields.Item("DSDBM_MPT_ESN_CHECKBITS").ValueLong(1) = _esnCheckbits
        End If

    End Sub


    Public Overridable Sub ClearEsnInformation()
        ' Only the flag is reset. The saved values remain but are no longer written back.
        _valuesStored = False
    End Sub

End Class

Namespace UI
''' <summary>
''' All tabs, fields and their setting IDs are built in InitializeComponent.
''' </summary>
Class usrctlUIPreferencesTriModeMobile

End Class
End Namespace

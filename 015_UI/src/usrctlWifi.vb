Namespace UI
Partial Friend Class usrctlWifi

End Class
End Namespace

Namespace UI
Partial Class usrctlRemoteUpdate

End Class
End Namespace

Namespace UI
''' <summary>
''' The navigator stream a field follows: None is the page's own stream (0), which no navigator moves.
''' </summary>
Friend Enum FieldStream
    None = 0
End Enum
End Namespace

''' <summary>
''' Declares the ucGlucose class, whose body adds no members or behaviour.
''' </summary>
Public Class ucGlucose

End Class

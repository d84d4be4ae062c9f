''' <summary>
''' Empty class with only a parameterless constructor and no data or behavior.
''' </summary>
Public Class JsonString

    Public Sub New()
    End Sub
End Class

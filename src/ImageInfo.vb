''' <summary>
''' Carries a single ImageName string as a settable property.
''' </summary>
Public Class ImageInfo
    Public Property ImageName As String
End Class

''' <summary>
''' Declares SelectOneDialog; the class adds no members or behaviour here.
''' </summary>
Public Class SelectOneDialog

End Class

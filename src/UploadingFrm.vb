''' <summary>
''' Form that the tests expect to be hidden once an upload has finished.
''' </summary>
Public Class UploadingFrm

End Class

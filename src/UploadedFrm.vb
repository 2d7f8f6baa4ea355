''' <summary>
''' Form that the upload flow shows; the tests read the link from its TextBox1.
''' </summary>
Public Class UploadedFrm

End Class

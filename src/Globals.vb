''' <summary>
''' Holds constants and shared state in one place: the upload service address, the API and program
''' versions, a data folder path and an initialization flag.
''' </summary>
Public Class Globals
    Public Const Api As String = "http://upload-service.example"
    Public Const ApiVersion As String = "1.0"
    Public Const ProgramVersion As Double = 2.0R
    ''' <summary>
    ''' Set once when the class is first used, from the current user's AppData environment variable,
    ''' with a qsu_lite subfolder added.
    ''' </summary>
    Public Shared Dir As String = My.Application.GetEnvironmentVariable("AppData") & "\qsu_lite"
    ''' <summary>
    ''' Starts as False, and nothing in this class changes it.
    ''' </summary>
    Public Shared HasAppInit As Boolean = False
End Class

''' <summary>
''' Holds application-wide settings as shared strings: language name, window size, target path, and
''' the screenshot paths, commands, dimensions and standard-user ID and password. Every field starts
''' as Nothing, and no code here assigns it.
''' </summary>
Public Class GlobalVar
    Public Shared APP_LANGUAGE_NAME As String
    Public Shared APP_WINDOW_WIDTH As String
    Public Shared APP_WINDOW_HEIGHT As String
    Public Shared APP_TARGET_PATH As String

    Public Shared TXT_SCREENSHOT_PATH_STANDARDUSER As String
    Public Shared TXT_SCREENSHOT_PATH_ROOT As String
    Public Shared TXT_SCREENSHOT_CMD_STANDARDUSER As String
    Public Shared TXT_SCREENSHOT_CMD_ROOT As String
    Public Shared TXT_SCREENSHOT_WIDTH As String
    Public Shared TXT_SCREENSHOT_HEIGHT As String
    Public Shared TXT_STANDARDUSER_ID As String
    Public Shared TXT_STANDARDUSER_PW As String


End Class

' Holds the registry name and default window size used by frmMain. It also declares the ANSI
' kernel32 functions that read values from an ini-style file, and the caller passes the file path
' on each call.
Option Strict Off
Option Explicit On

Module Declarations
    Public Const APP_REG_NAME As String = "MkrRecorderIcon"
    Public Const APP_STD_WIDTH As Short = 132
    Public Const APP_STD_HEIGHT As Short = 85
    ' Get string from ini or inf file
    Public Declare Function GetPrivateProfileString _
                      Lib "kernel32" _
                      Alias "GetPrivateProfileStringA" _
                      (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As String, ByVal nSize As Integer, ByVal lpFileName As String) As Integer

    ''' <summary>
    ''' Returns the key's value as an integer, or nDefault when the key cannot be found.
    ''' </summary>
    Public Declare Function GetPrivateProfileInt _
                         Lib "kernel32" _
                         Alias "GetPrivateProfileIntA" (ByVal lpApplicationName As String, _
                                                        ByVal lpKeyName As String, _
                                                        ByVal nDefault As Integer, _
                                                        ByVal lpFileName As String) As Integer

End Module

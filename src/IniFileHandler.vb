''' <summary>
''' Declares the Win32 KERNEL32 functions for reading and writing INI-style profile files, with
''' strings marshalled as ANSI. Two entry points share GetPrivateProfileStringA: one fills a
''' StringBuilder and the other fills a byte array.
''' </summary>
Class IniFileHandler
    Public Declare Ansi Function GetPrivateProfileString Lib "KERNEL32.DLL" Alias "GetPrivateProfileStringA" _
    (ByVal lpAppName As String, _
        ByVal lpKeyName As String, _
        ByVal lpDefault As String, _
        ByVal lpReturnedString As System.Text.StringBuilder, _
        ByVal nSize As Int32, _
        ByVal lpFileName As String) As Int32

    ''' <summary>
    ''' The byte buffer keeps the null separators that the API writes between names when the section
    ''' or key is Nothing.
    ''' </summary>
    Public Declare Ansi Function GetPrivateProfileStringByByteArray Lib "KERNEL32.DLL" Alias "GetPrivateProfileStringA" _
    (ByVal lpAppName As String, _
        ByVal lpKeyName As String, _
        ByVal lpDefault As String, _
        ByVal lpReturnedString() As Byte, _
        ByVal nSize As Int32, _
        ByVal lpFileName As String) As Int32


    ''' <summary>
    ''' Returns nDefault when the key is absent.
    ''' </summary>
    Public Declare Ansi Function GetPrivateProfileInt Lib "KERNEL32.DLL" Alias "GetPrivateProfileIntA" _
    (ByVal lpAppName As String, _
        ByVal lpKeyName As String, _
        ByVal nDefault As Integer, _
        ByVal lpFileName As String) As Int32


    Public Declare Ansi Function WritePrivateProfileString Lib "KERNEL32.DLL" Alias "WritePrivateProfileStringA" _
    (ByVal lpAppName As String, _
        ByVal lpKeyName As String, _
        ByVal lpString As String, _
        ByVal lpFileName As String) As Int32

End Class

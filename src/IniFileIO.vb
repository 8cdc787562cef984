''' <summary>
''' Reads and writes INI-style files through the Windows kernel32 profile-string functions. The
''' constants name the application file, the COMSET section and its serial-port keys. Reads fill a
''' 255-character buffer and keep the text before the first null character. The four-argument
''' overload also trims the result and falls back to a default when it is empty. Writes report
''' whether the API succeeded.
''' </summary>
Public Module IniFileIO

    Public Const APP_INIFILE As String = "SerialCommandTester.ini"

    Public Const INI_SECTION_COMSET As String = "COMSET"

    Public Const INI_KEY_PORTNUM As String = "PORTNUM"
    Public Const INI_KEY_BAUD As String = "BAUD"
    Public Const INI_KEY_DATABITS As String = "DATABITS"
    Public Const INI_KEY_PARITY As String = "PARITY"
    Public Const INI_KEY_STOPBITS As String = "STOPBITS"
    Public Const INI_KEY_HANDSHAKE As String = "HANDSHAKE"
    Public Const INI_KEY_RTS As String = "RTS"


    Declare Function GetPrivateProfileString Lib "KERNEL32.DLL" Alias "GetPrivateProfileStringA" _
    (ByVal lpAppName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As String, ByVal nSize As Integer, ByVal lpFileName As String) As Integer

    Declare Function WritePrivateProfileString Lib "KERNEL32.DLL" Alias "WritePrivateProfileStringA" _
        (ByVal lpAppName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer

    Public Function GetINIValue(ByRef strKey As String, ByRef strSection As String, ByVal strININame As String) As String

        Dim retval As String
        Dim strBuff As String

        retval = Space(255)
        GetPrivateProfileString(strSection, strKey, "", retval, Len(retval), strININame)
        ' The API ends the copied value with a null, so cutting there drops the unused padding. A
        ' missing key yields the empty default.
        strBuff = Microsoft.VisualBasic.Left(retval, InStr(1, retval, vbNullChar) - 1)

        Return strBuff
    End Function

    Public Function GetINIValue(ByVal strKey As String, ByVal strSection As String, ByVal strININame As String, ByVal strDefault As String) As String

        Dim retval As String
        Dim strBuff As String

        retval = Space(255)
        GetPrivateProfileString(strSection, strKey, String.Empty, retval, retval.Length, strININame)
        ' NullTrim also strips surrounding spaces, so a value made only of spaces falls back to
        ' strDefault.
        strBuff = NullTrim(retval, True)

        If strBuff = "" Then
            strBuff = strDefault
        End If

        Return strBuff

    End Function

    Public Function SetINIValue(ByVal strValue As String, ByRef strKey As String, ByRef strSection As String, ByVal strININame As String) As Boolean
        ' The API returns zero on failure, so any nonzero result becomes True.
        Return (WritePrivateProfileString(strSection, strKey, strValue, strININame) <> 0)
    End Function


    Public Function NullTrim(ByRef strMyText As String, ByRef bolTrim As Boolean) As String
        Dim iCnt As Short
        Dim strBuffer As String

        ' InStr is 1-based and returns 0 when there is no null. For example, "ab" followed by a
        ' null gives 3, so Left keeps 2 characters.
        iCnt = InStr(strMyText, vbNullChar)

        If iCnt > 0 Then
            strBuffer = Microsoft.VisualBasic.Left(strMyText, iCnt - 1)
        Else
            strBuffer = strMyText
        End If

        If bolTrim Then strBuffer = Trim(strBuffer)

        NullTrim = strBuffer

    End Function



End Module

Imports System.Runtime.InteropServices

Module Locale

    '/***************************** External Functions *****************************/
    Declare Function GetThreadLocale Lib "kernel32" () As Int32
    Declare Function GetSystemDefaultLCID Lib "kernel32" () As Int32
    ''' <summary>
    ''' VBByRefStr lets the native call write into the String argument, and the wide entry point
    ''' counts in characters.
    ''' </summary>
    Declare Unicode Function GetLocaleInfo Lib "kernel32" Alias "GetLocaleInfoW" (ByVal Locale As Int32, ByVal LCType As Int32, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpLCData As String, ByVal cchData As Int32) As Int32

    '/******************************* Constants **********************************/
    '/*
    ' *  A FEW LOCALE_S constants are redefined here for compatibility with
    ' *  Windows 95 systems.  These types return the user-defined value for
    ' *  the locale info.  LOCALE_I constants are automatically retrieving the
    ' *  user-defined value.
    ' */
    Public Const LOCALE_SENGLANGUAGE As Long = &H1001 '/* English name of language */
    Public Const LOCALE_SENGCOUNTRY As Long = &H1002  '/* English name of country */
    Public Const LOCALE_SISO639LANGNAME As Long = &H59 '/* ISO 639 code for language */
    Public Const LOCALE_SISO3166CTRYNAME As Long = &H5A      '/* ISO 3166 code for country */
    Public Const LOCALE_SNATIVECURRNAME As Long = &H1008 '/* native name of currency */
    Public Const LOCALE_IDEFAULTEBCDICCODEPAGE As Long = &H1012        '/* default EBCDIC code page */
    Public Const LOCALE_SSORTNAME As Long = &H1013    '/* Sort Name */



    '/********************** User Defined Functions **************************/
    '/*
    ' *  Function Name:  GetUserLocaleInfo
    ' *
    ' *  This function retrieves the requested locale information from the
    ' *  locale setting in the control panel.  This information is stored
    ' *  in string format.
    ' */
    Public Function GetUserLocaleInfo(dwLocaleID As Long, dwLCType As Long) As String
        Dim lpLCDataVar As String = ""
        Dim lReturnValue As Int32
        ' With an empty buffer cchData is 0, so this call only returns the buffer size needed,
        ' counting the terminating null.
        lReturnValue = GetLocaleInfo(CInt(dwLocaleID), CInt(dwLCType), lpLCDataVar, Len(lpLCDataVar))

        '/* If a size was returned then Allocate a buffer of the size needed */
        If lReturnValue <> 0 Then

            ' Fill the buffer with spaces up to the reported size so the second call has room to
            ' write.
            lpLCDataVar = Space(lReturnValue)

            lReturnValue = GetLocaleInfo(CInt(dwLocaleID), CInt(dwLCType), lpLCDataVar, Len(lpLCDataVar))

            If lReturnValue <> 0 Then
                ' The returned count includes the terminating null. For example, "English" returns
                ' 8 and Left keeps 7 characters.
                GetUserLocaleInfo = Left(lpLCDataVar, lReturnValue - 1)

            Else
                GetUserLocaleInfo = ""
            End If
        Else

            ' Zero means the call failed, such as for an unrecognised locale ID or LCType, so
            ' callers get an empty string and never Nothing.
            GetUserLocaleInfo = ""

        End If

    End Function

End Module

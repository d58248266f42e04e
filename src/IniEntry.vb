Imports System.IO

Public Class IniEntry

    ''' <summary>
    ''' Path of the settings file; IniFile must be set before any read or write.
    ''' </summary>
    Private m_IniFile As String

    Public Property IniFile() As String
        Get
            Return m_IniFile
        End Get
        Set(ByVal Value As String)
            m_IniFile = Value
            ' When nothing exists at that path, the VALNETIA folder under the user's application
            ' data is created.
            If Dir(m_IniFile) = "" Then
                Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) &
                    "\VALNETIA")
            End If
        End Set
    End Property

    Public Declare Function GetLastError Lib "kernel32" () As Integer
    Public Declare Function GetPrivateProfileString Lib "kernel32" Alias "GetPrivateProfileStringA" _
                            (ByVal lpApplicationName As String, ByVal lpKeyName As String, _
                             ByVal lpDefault As String, ByVal lpReturnedString As String, _
                             ByVal nSize As Integer, ByVal lpFileName As String) As Integer
    Public Declare Function WritePrivateProfileString Lib "kernel32" Alias "WritePrivateProfileStringA" _
                            (ByVal lpApplicationName As String, ByVal lpKeyName As String, _
                             ByVal lpString As String, ByVal lpFileName As String) As Integer

    Public Function ReadIniFile(ByVal Section As String, ByVal EntryName As String) As String

        Dim i As Long
        Dim StringLength As Integer
        Dim returnstring As String
        Dim juststring As String

        ' The buffer holds 255 characters, so the API returns at most 254 characters of a value
        ' plus the terminating null.
        StringLength = 255
        returnstring = Space$(StringLength)
        ' With an empty default, a missing key yields a count of 0. Under Mono a Nothing argument
        ' throws before the call, so "" stands where Windows would take vbNullString.
        i = GetPrivateProfileString(Section, EntryName, "", returnstring, StringLength, m_IniFile)
        ' A missing entry and an entry with an empty value both return 0, so both come back as
        ' Nothing.
        If i > 0 Then
            juststring = StripTerminator(returnstring)
            ' Trailing spaces left over from the padding are dropped, and any trailing spaces in
            ' the stored value go with them.
            juststring = RTrim(juststring)
        Else
            juststring = Nothing
        End If
        Return juststring
    End Function

    ''' <summary>
    ''' Returns the text before the first Chr(0), or the whole string when there is none; "ab" &amp;
    ''' Chr(0) &amp; "  " gives "ab".
    ''' </summary>
    Public Function StripTerminator(ByVal sString As String) As String
        Dim ZeroPos As Integer
        Dim returnstring As String

        returnstring = Nothing
        ZeroPos = InStr(sString, Chr(0))
        If ZeroPos > 0 Then
            returnstring = Left(sString, ZeroPos - 1)
        Else
            returnstring = sString
        End If
        Return returnstring
    End Function

    ''' <summary>
    ''' Returns 0 on success and 1 on failure, the reverse of the API's own result. On failure it
    ''' first shows a message box with the error code, file, section, key and value.
    ''' </summary>
    Public Function WriteIniFile(ByVal Section As String, ByVal EntryName As String, ByVal EntryValue As String) As Long

        Dim i As Long

        WriteIniFile = 1
        ' Under Mono a Nothing argument throws after the call, so a Nothing value is written as
        ' empty; ReadIniFile gives Nothing for an empty key as for a deleted one.
        If EntryValue Is Nothing Then EntryValue = ""
        i = WritePrivateProfileString(Section, EntryName, EntryValue, m_IniFile)
        If i = 0 Then
            ' The Declare keeps the write's own last error; a later GetLastError call could see
            ' one that the marshaller set in between.
            MsgBox(System.Runtime.InteropServices.Marshal.GetLastWin32Error() & _
                   " : Unable to Write entry for " & m_IniFile & _
                   "[" & Section & "]:" & EntryName & "=" & EntryValue)
        Else
            WriteIniFile = 0
        End If
    End Function
End Class

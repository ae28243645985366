''' <summary>
''' Reads and writes keys in Automation.ini through the ANSI Windows profile APIs, and prepares a
''' per-profile copy of Workshop.ini. SetIniVal and GetIniVal rebuild the path from AppDotPath plus
''' the fixed name on each call, so no state is kept between calls. SetupINIFile uses GetINIFile to
''' pick the profile-specific name and seeds that file from Workshop.ini.
''' </summary>
Module INIModule
    Private Const IniFileName As String = "Automation.ini"
    Private Declare Function GetPrivateProfileString Lib "kernel32" Alias "GetPrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As String, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
    Private Declare Function WritePrivateProfileString Lib "kernel32" Alias "WritePrivateProfileStringA" (ByVal lpSectionName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFilename As String) As Integer

    Function SetIniVal(ByVal Section As String, ByVal Key As String, ByVal Value As String) As Boolean
        Dim ret As Integer
        ret = WritePrivateProfileString(Section, Key, Value, AppDotPath & IniFileName)
        If ret = 0 Then
            SetIniVal = False
        ElseIf ret = 1 Then
            SetIniVal = True
        Else
            SetIniVal = False
        End If
    End Function

    Function GetIniVal(ByVal Section As String, ByVal Key As String) As String
        Dim StrData As String
        ' The buffer is 255 characters, so the API truncates any longer stored value to fit it.
        StrData = Space$(255)
        Dim LenStr As Integer
        Dim DefaultValue As String
        DefaultValue = ""
        LenStr = GetPrivateProfileString(Section, Key, DefaultValue, StrData, Len(StrData), AppDotPath & IniFileName)
        ' The API returns the number of characters copied, so trimming to it drops the leftover
        ' padding; a missing key copies the empty default and yields an empty string.
        StrData = Left$(StrData, LenStr)
        GetIniVal = StrData
    End Function

    Private Function GetINIFile() As String
        Dim Profile As String
        Dim ProfileNumber As Integer
        Profile = "Workshop"
        ProfileNumber = GetProfile()
        ' Profile numbers below 2 share Workshop.ini; profile 3, for example, gives
        ' Workshop-3.ini.
        If ProfileNumber < 2 Then

        Else
            Profile = Profile & "-" & CStr(ProfileNumber)
        End If
        Profile = Profile & ".ini"
        Return Profile
    End Function


    Sub SetupINIFile()
        Dim INIFileName As String
        Dim SrcFile As String
        SrcFile = AppDotPath() & "Workshop.ini"
        INIFileName = AppDotPath() & GetINIFile()
        ' When the profile resolves to the base file itself, there is nothing to copy.
        If INIFileName = SrcFile Then

        Else
            ' An existing profile file is left untouched, so the copy happens only once per
            ' profile and never overwrites that file.
            If System.IO.File.Exists(INIFileName) = True Then

            Else
                If System.IO.File.Exists(SrcFile) = True Then
                    System.IO.File.Copy(SrcFile, INIFileName)
                Else

                End If
            End If
        End If
    End Sub


End Module

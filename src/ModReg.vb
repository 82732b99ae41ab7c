Imports Microsoft.Win32

Module ModReg

    Public Enum SaveStringType
        REG_SZ = 1
    End Enum

    ''' <summary>
    ''' Creates the key where it is missing and writes the value as REG_SZ text.
    ''' </summary>
    Public Sub SaveSettingString(ByVal hKey As RegistryKey, ByVal strPath As String, ByVal strValue As String, ByVal strData As String, ByVal DataType As SaveStringType)
        Dim mKey As RegistryKey = hKey.CreateSubKey(strPath)
        mKey.SetValue(strValue, strData, RegistryValueKind.String)
        mKey.Close()
    End Sub

    ''' <summary>
    ''' The stored text, or strDefault where the key or the value is missing.
    ''' </summary>
    Public Function GetSettingString(ByVal hKey As RegistryKey, ByVal strPath As String, ByVal strValue As String, ByVal strDefault As String) As String
        Dim mKey As RegistryKey = hKey.OpenSubKey(strPath)
        If mKey Is Nothing Then
            GetSettingString = strDefault
        Else
            GetSettingString = mKey.GetValue(strValue, strDefault)
            mKey.Close()
        End If
    End Function

    ''' <summary>
    ''' Takes a path such as "My Computer\HKEY_CURRENT_USER\Software\" apart into the hive's key
    ''' and the path under it. A path that names no hive leaves hKey as it is and is taken whole.
    ''' </summary>
    Public Sub GetRootKeyAndPath(ByVal strFullPath As String, ByRef hKey As RegistryKey, ByRef strPath As String)
        Dim mPath As String = RemoveBackSlash(strFullPath)
        If mPath.StartsWith("My Computer\") Then mPath = mPath.Substring(Len("My Computer\"))
        Dim mHive As String = mPath.Split("\"c)(0)
        Select Case mHive
            Case "HKEY_CLASSES_ROOT" : hKey = Registry.ClassesRoot
            Case "HKEY_CURRENT_USER" : hKey = Registry.CurrentUser
            Case "HKEY_LOCAL_MACHINE" : hKey = Registry.LocalMachine
            Case "HKEY_USERS" : hKey = Registry.Users
            Case "HKEY_CURRENT_CONFIG" : hKey = Registry.CurrentConfig
            Case Else
                strPath = mPath
                Exit Sub
        End Select
        strPath = mPath.Substring(mHive.Length).TrimStart("\"c)
    End Sub

    ''' <summary>
    ''' The names of the key's subkeys; a missing key throws.
    ''' </summary>
    Public Function GetAllKeys(ByVal hKey As RegistryKey, ByVal strPath As String) As String()
        Dim mKey As RegistryKey = hKey.OpenSubKey(strPath)
        GetAllKeys = mKey.GetSubKeyNames()
        mKey.Close()
    End Function

    ''' <summary>
    ''' Deletes the key with all below it; a key already gone is no error.
    ''' </summary>
    Public Sub DeleteKey(ByVal hKey As RegistryKey, ByVal strPath As String)
        hKey.DeleteSubKeyTree(strPath, False)
    End Sub

End Module

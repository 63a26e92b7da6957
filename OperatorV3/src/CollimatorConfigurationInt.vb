''' <summary>
''' Helpers around one shared property library instance. InitPropertyLib must have returned True
''' before GetParameter or SetParameter are called, because both use oProp directly.
''' </summary>
Module PropertyLib

    Public oProp As PropertyLibrary.PropertyLibImpl

    '**********************
    ' Name: InitPropertyLib
    '**********************
    Public Function InitPropertyLib() As Boolean
        Dim bRes = False

        ' Any earlier instance is dropped so that calling this again always reloads both XML
        ' files.
        If oProp IsNot Nothing Then
            oProp = Nothing
        End If

        oProp = New PropertyLibrary.PropertyLib(My.Application.Info.DirectoryPath + "\Options.xml", My.Application.Info.DirectoryPath + "\Dictionary.xml")

        If oProp IsNot Nothing Then
            ' The constructor reports load problems through ErrorText, not by throwing. On error
            ' oProp stays Nothing and False is returned.
            If oProp.ErrorText.Length > 0 Then
                MsgBox("Error during installation of property lib:" & vbNewLine & oProp.ErrorText, MsgBoxStyle.Critical)
                oProp = Nothing
            Else
                bRes = True
            End If
        End If

        Return bRes
    End Function

    '************************************
    ' Name: GetParameter
    '************************************
    Public Function GetParameter(ByVal valID As String) As String
        Dim res As String = ""
        Dim sVal As String
        Dim Status As Integer

        sVal = oProp.GetParameterValue(valID, Status)

        ' A nonzero status only shows a message. The value is still returned unless ErrorText is
        ' set.
        If Status <> 0 Then
            MsgBox(LanguageSupport.GetNLSString("ERRORPARAMETERREAD") & vbNewLine & valID & " Result = " & Status, MsgBoxStyle.Critical)
        End If

        ' When ErrorText is set, an empty string is returned instead of the read value.
        If oProp.ErrorText.Length > 0 Then
            MsgBox(LanguageSupport.GetNLSString("ERRORPARAMETERREAD") & vbNewLine & valID & vbNewLine & "Error = " & oProp.ErrorText, MsgBoxStyle.Critical)
        Else
            res = sVal
        End If

        Return res
    End Function

    '************************************
    ' Set Parameter
    '************************************
    Public Function SetParameter(ByVal valID As String, ByVal valValue As String) As Long
        Dim Result As Long

        Result = oProp.SetParameterValue(valID, valValue)

        If Result <> 0 Then
            MsgBox(LanguageSupport.GetNLSString("ERRORPARAMETERWRITE") & vbNewLine & valID & " Result = " & Result, MsgBoxStyle.Critical)
        End If

        ' The library's result code is returned, but it is replaced by -1 when ErrorText is set.
        SetParameter = Result

        If oProp.ErrorText.Length > 0 Then
            MsgBox(LanguageSupport.GetNLSString("ERRORPARAMETERWRITE") & vbNewLine & valID & vbNewLine & "Error = " & oProp.ErrorText, MsgBoxStyle.Critical)
            SetParameter = -1
        End If
    End Function

    Public Function GetLanguage() As Long
        Try
            ' A missing or non-numeric value makes CLng throw, so 1033 is used instead.
            GetLanguage = CLng(GetParameter("LANGUAGE"))
        Catch
            GetLanguage = LanguageSupport.CONST_LCID_DEFAULT
        End Try
    End Function

End Module

'
' Module MyRegistry
' Holds the registry access functions
'
Module MyRegistry

    '
    ' Name of the path
    '
    Private Const RegPath As String = "SOFTWARE\Pridatra GmbH\MaticCOperatorV3"
    '
    ' Name: RegReadValue
    ' Reads a String value from the registry
    '    ValKey: Name under which the value is stored in the registry
    ' Returns the value or valDefault if the value could not be read
    '
    Public Function RegReadValue(ByVal valKey As String, Optional ByVal valDefault As String = "") As String
        '
        ' This keeps the returned value
        '
        Dim resultValue As Object

        '
        ' Open the key and get the requested value
        '
        Dim regKey As Microsoft.Win32.RegistryKey
        ' The key is opened read-only under the current user. A missing key or value gives
        ' valDefault.
        regKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(RegPath)
        If regKey Is Nothing Then
            RegReadValue = valDefault
            Exit Function
        End If
        resultValue = regKey.GetValue(valKey)
        regKey.Close()
        '
        ' If the value could not be read, return Default
        '
        If resultValue Is Nothing Then
            RegReadValue = valDefault
            Exit Function
        End If
        '
        ' Return result
        '
        RegReadValue = CType(resultValue, String)
    End Function

    '
    ' Name: RegWriteValue
    ' Writes a String value to the registry
    '    ValKey: Name under which the value is stored in the registry
    '    ValText: Text of the value
    ' Returns True if writing was succesful
    '
    Public Function RegWriteValue(ByVal valKey As String, ByVal valText As String) As Boolean
        '
        ' Open the key for writing
        ' If the key doesn't exist, create it
        '
        Dim regKey As Microsoft.Win32.RegistryKey
        ' The key is opened writable. If it is absent, it is created with an access rule for the
        ' current user.
        regKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(RegPath, True)
        If regKey Is Nothing Then
            Dim currentUser As String = System.Environment.UserDomainName & "\" & System.Environment.UserName
            Dim RS As System.Security.AccessControl.RegistrySecurity = New System.Security.AccessControl.RegistrySecurity()
            Dim PermissionRule As System.Security.AccessControl.RegistryAccessRule = New System.Security.AccessControl.RegistryAccessRule(currentUser, System.Security.AccessControl.RegistryRights.QueryValues Or System.Security.AccessControl.RegistryRights.SetValue Or System.Security.AccessControl.RegistryRights.CreateSubKey Or System.Security.AccessControl.RegistryRights.EnumerateSubKeys Or System.Security.AccessControl.RegistryRights.Notify Or System.Security.AccessControl.RegistryRights.Delete Or System.Security.AccessControl.RegistryRights.ReadPermissions Or System.Security.AccessControl.RegistryRights.ChangePermissions, System.Security.AccessControl.InheritanceFlags.None, System.Security.AccessControl.PropagationFlags.None, System.Security.AccessControl.AccessControlType.Allow)
            RS.AddAccessRule(PermissionRule)
            Try
                regKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(RegPath, Microsoft.Win32.RegistryKeyPermissionCheck.Default, RS)
            Catch ex As Exception
                ' The error is shown and False is returned, so callers can continue without saved
                ' settings.
                MessageBox.Show("Error creating registry key. Values can't be saved!" & ex.ToString, "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End Try
        End If
        '
        ' setting key value
        '
        Try
            regKey.SetValue(valKey, valText)
        Catch ex As Exception
            MessageBox.Show("Error writing registry value. Values can't be saved!" & ex.ToString, "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ' The key is closed on the failure path as well, before returning False.
            regKey.Close()
            Return False
        End Try
        '
        ' return value
        '
        regKey.Close()
        Return True
    End Function

End Module

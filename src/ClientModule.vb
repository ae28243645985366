''' <summary>
''' Supplies a stable identity for this client. The ID is cached in memory; on first use it is read
''' from the saved "ClientID" setting. If that setting is empty, a new GUID is generated and saved
''' so later runs reuse it. The name is the machine name, cached.
''' </summary>
Module ClientModule

    Private AutomationClientID As String = ""
    Private AutomationClientName As String = ""

    Public Function GetAutomationClientID() As String
        If AutomationClientID = "" Then
            AutomationClientID = MyGetSetting("Settings", "ClientID", "")
            If AutomationClientID = "" Then
                AutomationClientID = System.Guid.NewGuid.ToString
                MySaveSetting("Settings", "ClientID", AutomationClientID)
            End If
        End If

        Return AutomationClientID
    End Function

    Public Function GetAutomationClientName() As String
        If AutomationClientName = "" Then
            AutomationClientName = System.Environment.MachineName
        End If
        Return AutomationClientName
    End Function

End Module

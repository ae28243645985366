''' <summary>
''' Works with internal messages stored in IntMsgs and IntMsgItems. It deletes a message together
''' with its items and then refreshes the requests indicator. It checks for unread requests and
''' counts requests addressed to this client, maps an organisation name to a numeric ID, and opens
''' the requests form.
''' </summary>
Module OnlineModule
  Public Sub DeleteInternalMessage(IMID As Integer)
    If ValidID(IMID) Then
      ' Both deletes go in one statement, so a message's items are removed along with it.
      MySQLExecute("DELETE FROM IntMsgs WHERE IMID = " & IMID & "; " &
                   "DELETE FROM IntMsgItems WHERE IMID = " & IMID & ";", False, "", False)
      RefreshRequests()
    End If
  End Sub

  Public Sub RefreshRequests()
    FormMessage(0, "Refresh requests", 0, 0)
    GetMainFormRef().ShowTaskPic()
  End Sub

  Public Function HaveUnreadOnlineRequests() As Boolean
    ' A message counts as a request when it is addressed to this client and either its subject is
    ' neither Email nor SMS or it comes from MyAutoConnect; unread additionally needs Status 0.
    Return MySQLCheckQuery("Select True FROM IntMsgs WHERE `Status` = 0 AND `To` = " & CreateMySQLQueryString(GetAutomationClientName()) & " AND " &
                               "((Subject <> 'Email' AND Subject <> 'SMS') OR `From` = 'MyAutoConnect') LIMIT 1", True)
  End Function

  Public Function NumOnlineRequests() As Integer
    Dim DT As DataTable = Nothing
    Dim RetVal As Integer = 0

    ' Counts regardless of status, and returns 0 when the query fails or the count is null.
    If MySQLQuickQuery("Select Count(1) AS `cnt` FROM IntMsgs WHERE `To` = " & CreateMySQLQueryString(GetAutomationClientName()) & " AND " &
                         "((Subject <> 'Email' AND Subject <> 'SMS') OR `From` = 'MyAutoConnect')", DT, True) Then
      If Not IsDBNull(DT.Rows(0)("cnt")) Then RetVal = GetInteger(DT.Rows(0)("cnt"))
    End If

    Return RetVal
  End Function

  ''' <summary>
  ''' An empty argument falls back to the global organisation; three known names map to 1 to 3 and
  ''' anything else gives 0.
  ''' </summary>
  Public Function GetOrgID(Optional Org As String = "") As Integer
    Dim TOrg As String = ""

    If Org <> "" Then
      TOrg = Org
    Else
      TOrg = Glob.Organisation
    End If

    Select Case TOrg
      Case "Repco"
        Return 1
      Case "Auto Edge"
        Return 2
      Case "Iveco"
        Return 3
      Case Else
        Return 0
    End Select
  End Function

  Public Sub ShowRequests()
    GoToUniqueForm(GetType(OnlineRequestForm), True, 0)
  End Sub
End Module

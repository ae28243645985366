' Lets the user claim or release the communications node for this client. NodeSet asks for
' confirmation and gathers its statements into SQL2. The batch always clears NodeSettings. When
' claiming, it also adds the node name, the nav settings read from the ControlForm's controls, and
' a reroute of IntMsgs. The batch runs once, and CommsNode is then reloaded.
Imports Automation.Glob.GlobModule

Public Class NodeForm
    ''' <summary>
    ''' Set while NodeSet runs, so a repeated click on the button during its dialogs or SQL is
    ''' ignored.
    ''' </summary>
    Private NoClick As Boolean

    Private Sub NodeForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        NodeBox.Text = CommsNode

        If NodeBox.Text = "" Then NodeBox.Text = "(none)"
    End Sub

    Private Sub NodeSetBut_Click(sender As Object, e As EventArgs) Handles NodeSetBut.Click
        If Not NoClick Then
            NoClick = True
            NodeSet()
            NoClick = False
        End If
    End Sub

    Private Sub NodeSet()
        Dim SQL As String
        Dim SQL2 As String = ""
        Dim TurnOff As Boolean = False
        Dim Msg = ""

        If CommsNode <> "" Then
            Msg = "The current node is: " & CommsNode & vbCrLf & vbCrLf
            ' Turning off is chosen only when this client already holds the node; with no node or
            ' another client's node, the action claims it.
            If CommsNode = ClientModule.GetAutomationClientName() Then
                TurnOff = True
            End If
        End If
        If TurnOff Then
            Msg &= "Do you want to turn off this node?"
        Else
            Msg &= "Do you want to set the node to: " & ClientModule.GetAutomationClientName() & "?"
        End If
        If YesNo(Msg, "Set node?") Then
            ' The delete goes first in both cases, so afterwards the table holds only this
            ' client's rows, or nothing when turning off.
            SQL = "DELETE FROM NodeSettings"
            AddToBatchSQL(SQL, SQL2, False, False)

            If Not TurnOff Then
                SQL = "INSERT INTO NodeSettings (SettingName,SettingValue) VALUES (" & CreateMySQLQueryString("NodeName") & "," & CreateMySQLQueryString(ClientModule.GetAutomationClientName()) & ")"
                AddToBatchSQL(SQL, SQL2, False, False)

                'Also update the nav settings onto the server
                SQL = UpdateNodeNav()
                ' An empty result means the dependency form is not a ControlForm; the jump skips
                ' execution, so not even the delete is run.
                If SQL <> "" Then
                    AddToBatchSQL(SQL, SQL2, False, False)
                Else
                    GoTo NodeFailed
                End If

                'Also reroute the messages to this node
                SQL = "UPDATE IntMsgs SET `To` = " & CreateMySQLQueryString(ClientModule.GetAutomationClientName())
                AddToBatchSQL(SQL, SQL2, False, False)
            End If

            If MySQLExecute(SQL2, False, "Node update", False) > 0 Then

                ' Reloads CommsNode so the rest of the program sees the new owner.
                GetCommsNode()

                If TurnOff Then
                    MyMsgBox("Node has been turned off.", "Automation", False, "")
                Else
                    MyMsgBox("Node has been set to: " & ClientModule.GetAutomationClientName(), "Automation", False, "")
                End If

                Me.Close()

            Else
NodeFailed:
                If TurnOff Then
                    MyMsgBox("Unable to turn off node.", "Automation", False, "")
                Else
                    MyMsgBox("Unable to set node.", "Automation", False, "")
                End If
            End If
        End If
    End Sub

    Private Function UpdateNodeNav() As String
        Dim SQL As String = ""

        Dim F As MyBaseFormClass = GetFormRefFromID(DependencyID)

        If TypeOf F IsNot ControlForm Then
            Return ""
        End If

        Dim CtrlList As String() = {"NavEnable", "NavSitecode", "NavUsername", "NavPassword", "NavServiceText", "NavUseQuote", "NavVehiclePrompt",
                                    "PROEnable", "PROSitecode", "PROUsername", "PROPassword", "PROServiceText", "PROUseQuote", "PROVehiclePrompt",
                                    "RIDProfit", "CIDProfit"}

        SQL = "INSERT INTO NodeSettings (SettingName,SettingValue) VALUES "

        ' Settings are written in the order of CtrlList; for each name only the first form control
        ' with that name is used.
        For I As Integer = LBound(CtrlList) To UBound(CtrlList)
            For Each C As Control In GetAllFormControls(F)
                If C.Name = CtrlList(I) Then
                    If I > LBound(CtrlList) Then SQL &= ","
                    SQL &= "(" & CreateMySQLQueryString(CtrlList(I)) & ","
                    ' TextBoxes contribute their text and CheckBoxes their Checked value, each
                    ' passed through CreateMySQLQueryString.
                    If TypeOf C Is TextBox Then SQL &= CreateMySQLQueryString(C.Text)
                    If TypeOf C Is CheckBox Then SQL &= CreateMySQLQueryString(CType(C, CheckBox).Checked)
                    SQL &= ")"
                    Exit For
                End If
            Next
        Next

        Return SQL
    End Function


End Class

''' <summary>
''' Edits a client's stored payment preferences: media type, card type, card number and expiry.
''' PrepMe fills both combo boxes and clears the fields. When ClientID holds a valid ID, it then
''' reads that client's row and shows the unscrambled card number, and SetStatus sets which controls
''' are visible. Changing the media selection reruns SetStatus, which shows the card controls only
''' for media value 3. OKBut scrambles the number and writes all four values back.
''' </summary>
Public Class ClientPPForm
    Inherits MyBaseFormClass

    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
        Me.Close()
    End Sub

    Private Sub ClientPPForm_Load(sender As Object, e As EventArgs) Handles Me.Load
    End Sub

    Public Overrides Sub PrepMe()
        'Load combo boxes
        UtilModule.LoadSubs(PPMedia, "MediaTypes", "MediaTypeID", "MediaType", 0, False, "Receipt = True", False, False, "", "", "")
        FormUtilModule.LoadCardTypes(PPCCType)
        ' Starting at Nothing lets CleanupDT run whether or not the query succeeded.
        Dim myDataTable As DataTable = Nothing
        Dim myDataRow As DataRow
        ' Clearing first means an invalid ID or failed query leaves an empty form.
        PPMedia.SelectedIndex = -1
        PPCCType.SelectedIndex = -1
        PPCCNumber.Text = ""
        PPCCExpiry.Text = ""
        If UtilModule.ValidID(ClientID.Text) Then
            'Fill the relevant data
            If MySQLModule.MySQLQuickQuery("Select PPMediaTypeID,PPCCT,PPCCNumber,PPCCExpiry FROM Clients WHERE ClientID = " & UtilModule.GetInteger(ClientID.Text), myDataTable, False) Then
                ' Only the first row is used, so ClientID is expected to match one client.
                myDataRow = myDataTable.Rows(0)
                UtilModule.FindComboNumberValue(PPMedia, UtilModule.GetInteger(myDataRow("PPMediaTypeID")))
                UtilModule.FindComboNumberValue(PPCCType, CInt(myDataRow("PPCCT")))
                PPCCNumber.Text = KeyModule.CCUnscramble(CStr(myDataRow("PPCCNumber")))
                PPCCExpiry.Text = CStr(myDataRow("PPCCExpiry"))
            End If
            MySQLModule.CleanupDT(myDataTable)
        End If
        ' SetStatus runs last so that loaded card details for any media other than 3 are hidden
        ' and blanked.
        SetStatus()
    End Sub

    Private Sub SetStatus()
        Try
            'Hide credit card info if payment type is not credit card
            If PPMedia.SelectedIndex >= 0 AndAlso DirectCast(PPMedia.Items(PPMedia.SelectedIndex), UtilModule.MyComboItem).IntValue = 3 Then
                PPCCType.Visible = True
                CCBox.Visible = True
            Else
                PPCCType.Visible = False
                ' Blanking hidden fields matters because OKBut saves whatever these controls hold.
                PPCCType.SelectedIndex = -1
                CCBox.Visible = False
                PPCCNumber.Text = ""
                PPCCExpiry.Text = ""
            End If
        Catch ex As Exception
            UtilModule.HandleException(ex, "", "", NameOf(SetStatus))
        End Try
    End Sub

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        If UtilModule.ValidID(ClientID.Text) Then
            ' An unselected combo is saved as 0.
            Dim myPPMedia As Integer = 0
            If PPMedia.SelectedIndex > -1 Then
                myPPMedia = DirectCast(PPMedia.Items(PPMedia.SelectedIndex), UtilModule.MyComboItem).IntValue
            End If
            Dim myPPCCT As Integer = 0
            If PPCCType.SelectedIndex > -1 Then
                myPPCCT = DirectCast(PPCCType.Items(PPCCType.SelectedIndex), UtilModule.MyComboItem).IntValue
            End If
            ' Media 3 with card type 0 is rejected, and leaving early keeps the form open for
            ' correction.
            If myPPMedia = 3 AndAlso myPPCCT = 0 Then
                UtilModule.MyMsgBox("Please select a credit card type.", "Automation", False, "")
                Exit Sub
            End If
            'Scramble the credit card number so it can be saved
            Dim myCCNumber As String = Trim(PPCCNumber.Text)
            ' An empty number is saved empty rather than scrambled.
            If myCCNumber <> "" Then
                myCCNumber = KeyModule.CCScramble(myCCNumber)
            End If
            Dim myCCExpiry As String = Trim(PPCCExpiry.Text)
            'Save changes
            MySQLModule.MySQLExecute("UPDATE Clients SET PPMediaTypeID = " & myPPMedia & ", PPCCT = " & myPPCCT & ", PPCCNumber = '" & myCCNumber.Replace("\", "\\").Replace("'", "''") & "', PPCCExpiry = '" & myCCExpiry.Replace("\", "\\").Replace("'", "''") & "' WHERE ClientID = " & UtilModule.GetInteger(ClientID.Text), False, "", False)
        End If
        ' The form closes even when ClientID is invalid, in which case nothing is saved.
        Me.Close()
    End Sub

    Private Sub PPMedia_SelectedIndexChanged(sender As Object, e As EventArgs) Handles PPMedia.SelectedIndexChanged
        SetStatus()
    End Sub

End Class

''' <summary>
''' Keeps clients' referral balances in step with a ledger of Refers rows. A job referral inserts a
''' row tagged with the job and adds its value to Clients.ReferBalance, while a reward inserts a
''' reward row and subtracts its value. Undoing a job's referral reads that row back and queues the
''' reverse statements into a caller-owned batch.
''' </summary>
Module ReferralModule

    Public Sub DoReferral(JobID As Integer, ClientID As Integer, JobDate As Integer, JobValue As Decimal)
        MySQLExecute("INSERT INTO Refers (JobID,ClientID,ReferDate,ReferType,ReferAmount) VALUES (" &
                     JobID & "," & ClientID & "," & JobDate & ",'" & "Job " & JobID & "'," & JobValue & ")", False, "", False)
        ' A balance of 100 with a 25 job becomes 125, and UndoReferral later subtracts the stored
        ' 25.
        MySQLExecute("UPDATE Clients SET ReferBalance = ReferBalance + " & JobValue & " WHERE ClientID = " & ClientID, False, "", False)
    End Sub

    Public Sub UndoReferral(JobID As Integer, ByRef ApplySQL As String)
        Dim DT As DataTable = Nothing
        Dim ReferAmount As Decimal
        Dim ClientID As Integer
        If MySQLQuickQuery("Select * from Refers WHERE JobID = " & JobID, DT, False) Then
            ReferAmount = CDec(DT.Rows(0).Item("ReferAmount"))
            ClientID = CInt(DT.Rows(0).Item("ClientID"))
        End If
        CleanupDT(DT)

        ' ClientID stays zero when no Refers row matched, and ValidID decides whether anything is
        ' queued.
        If ValidID(ClientID) Then
            ' These statements are only appended to ApplySQL, and the caller runs the batch.
            AddToBatchSQL("DELETE FROM Refers WHERE JobID = " & JobID, ApplySQL, False, False)
            AddToBatchSQL("UPDATE Clients SET ReferBalance = ReferBalance - " & ReferAmount & " WHERE ClientID = " & ClientID, ApplySQL, False, False)
        End If
    End Sub

    Public Sub ApplyReward(RewardID As Integer, ClientID As Integer, RewardDate As Integer, RewardValue As Decimal)
        MySQLExecute("INSERT INTO Refers (RewardID,ClientID,ReferDate,ReferType,ReferAmount) VALUES (" &
                     RewardID & "," & ClientID & "," & RewardDate & ",'" & "Reward'," & RewardValue & ")", False, "", False)
        MySQLExecute("UPDATE Clients SET ReferBalance = ReferBalance - " & RewardValue & " WHERE ClientID = " & ClientID, False, "", False)
    End Sub

End Module

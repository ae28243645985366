''' <summary>
''' Edits one equipment record. The user enters a description, picks a supplier through a picklist
''' and chooses a service frequency from a combo, and OK saves the record through UpdateForm. The
''' frequency is stored in the Frequency box as the combo index plus one, and PrepMe maps it back
''' when the form is prepared. Supplier text is reloaded from the Suppliers table whenever
''' SupplierID changes. The task button also saves first, then opens or creates the linked service
''' task.
''' </summary>
Public Class EquipmentDetailsForm

    Private Sub EquipmentDetailsForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub

    ''' <summary>
    ''' Both save paths call this before UpdateForm, so the Frequency box always matches the combo
    ''' when the record is written.
    ''' </summary>
    Private Function CheckEquip() As Boolean
        If Equipment.Text = "" Then
            MyMsgBox("You must enter a description for this equipment.", "Automation", False, "")
            MyControlFocus(Equipment)
            Return False
        End If

        ' For example, the third combo item (index 2) stores "3", and no selection stores "0".
        Frequency.Text = "0"
        If FrequencyCombo.SelectedIndex <> -1 Then
            Frequency.Text = (FrequencyCombo.SelectedIndex + 1).ToString()
        End If

        Return True
    End Function

    Public Overrides Sub PrepMe()
        ShowSupplier()

        If ValidID(EquipmentID.Text) = True Then
            ' This is the reverse of the mapping in CheckEquip: a stored "3" selects index 2, and
            ' a stored "0" gives -1, which clears the selection.
            FrequencyCombo.SelectedIndex = GetInteger(Frequency.Text) - 1
        Else
            FrequencyCombo.SelectedIndex = -1
        End If
    End Sub

    Private Sub ShowSupplier()
        Dim SDT As DataTable = Nothing

        ' Both boxes are cleared first, so an invalid SupplierID or a failed query leaves them
        ' empty.
        Supplier.Text = ""
        SupplierDetails.Text = ""
        If ValidID(SupplierID.Text) = True Then
            If MySQLQuickQuery("Select * from Suppliers WHERE SupplierID = " & GetInteger(SupplierID.Text), SDT, False) = True Then
                Supplier.Text = SDT.Rows(0).Item("FullSupplier")
                SupplierDetails.Text = GetSupplierDetails(SDT.Rows(0), True, False, False, False)
            End If

            CleanupDT(SDT)
        End If
    End Sub

    Public Overrides Sub MyEvent(what As String, id As Object)
        Dim iID As Integer
        Dim DT As DataTable = Nothing

        Select Case what
            Case "Supplier"
                iID = GetInteger(id)
                SupplierID.Text = iID.ToString()

                ShowSupplier()

            ' Only the two service dates are re-read from the Equipment table, so other edits on
            ' the form are left untouched.
            Case "Task Update"
                If ValidID(EquipmentID.Text) = True Then
                    If MySQLQuickQuery("Select LastServiceDate,NextServiceDate from Equipment WHERE EquipmentID = " & GetInteger(EquipmentID.Text), DT, False) Then
                        LastServiceDate.Text = GetDateStringFromMyDate(DT.Rows.Item(0)("LastServiceDate"))
                        NextServiceDate.Text = GetDateStringFromMyDate(DT.Rows.Item(0)("NextServiceDate"))
                    End If

                    CleanupDT(DT)
                End If
        End Select
    End Sub

    Private Sub ChooseSupplierBut_Click(sender As Object, e As EventArgs) Handles ChooseSupplierBut.Click
        DoPicklist(PickMode.PM_Suppliers, False, "", FormID, GetInteger(SupplierID.Text), "", 0, False, False, False, Nothing)
    End Sub

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        If CheckEquip() = False Then
            Exit Sub
        End If

        If UpdateForm(Me, True, False) = True Then
            SaveOriginalValues()
            FinishForm(Me, "", 0)
        End If
    End Sub

    Private Sub TaskBut_Click(sender As Object, e As EventArgs) Handles TaskBut.Click
        DoTheTask()
    End Sub

    Private Sub DoTheTask()
        Dim DT As DataTable = Nothing

        If CheckEquip() = False Then
            Exit Sub
        End If

        ' The record is saved before the task lookup, so the task query and any new task use the
        ' stored EquipmentID.
        If UpdateForm(Me, True, False) = False Then
            Exit Sub
        End If

        ' The newest matching task (the highest TaskID) is reopened. If none exists, a new one is
        ' started from the next service date and frequency, with the description and MainType
        ' joined by " - ".
        If MySQLQuickQuery("Select TaskID FROM Tasks WHERE LinkID = " & GetInteger(EquipmentID.Text) & " AND ItemType = 3 AND TaskType = 3 ORDER BY TaskID DESC LIMIT 1", DT, False) Then
            DoTask(CInt(DT.Rows(0)("TaskID")), 0, 0, "", 0, "", -10)
        Else
            Dim freqValue As Integer

            freqValue = 0
            If FrequencyCombo.SelectedIndex <> -1 Then
                freqValue = FrequencyCombo.SelectedIndex + 1
            End If

            Dim taskDescription As String = Equipment.Text
            If MainType.Text <> "" Then
                taskDescription &= " - " & MainType.Text
            End If
            DoTask(0, 3, GetInteger(EquipmentID.Text), NextServiceDate.Text, freqValue, taskDescription, -10)
        End If

        CleanupDT(DT)
    End Sub

    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
        Me.Close()
    End Sub
End Class

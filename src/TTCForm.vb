''' <summary>
''' Edits a six-character tax treatment code through six combo boxes, one for each character
''' position, and writes the result back to the calling employee details form. ShowTTC is the entry
''' point: it records the caller's ID, splits the incoming code, selects the category in Combo1, and
''' then has SetOptions refill Combo2 to Combo6 with only the choices that category allows before it
''' selects those. Changing the category afterwards refills the lists again. On OK, ConstructTTC
''' turns the chosen texts back into letters, and the code is copied to the caller's TTC text box.
''' The letter tables in ShowTTC and ConstructTTC mirror each other and must be changed together.
''' </summary>
Public Class TTCForm
    ' Form used for setting or retrieving tax treatment codes in the employee details form, last called by OrigID.

    Public TTC As String = "" ' incoming tax treatment code
    ''' <summary>
    ''' ID of the form that opened this one, set by ShowTTC and looked up in OKBut_Click to find
    ''' where the finished code goes.
    ''' </summary>
    Public OrigID As Integer = 0

    ''' <summary>
    ''' Nothing happens at load; Combo2 to Combo6 get their items only when SetOptions runs, either
    ''' from ShowTTC or from a change to Combo1.
    ''' </summary>
    Private Sub TTCForm_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub

    ''' <summary>
    ''' Builds the code one character per pass from the visible text of each combo box, not from its
    ''' index. Each position has its own table, so one letter can mean different things: "R" is
    ''' Regular in position 1 but Registered in position 2. For example, Seniors and pensioners,
    ''' Married, Study and training support loan, Tier 2, Half and 3 children give "SMS2H3".
    ''' </summary>
    Private Sub ConstructTTC()
        ' Creates tax treatment code by compiling the combo box settings
        Dim TTCChar As String = ""
        ' TTC still holds the code that ShowTTC loaded, and the loop appends with &=, so it must
        ' be emptied first or the new characters would follow the old ones.
        TTC = ""
        Dim Ctr As Long
        Dim Temp As String
        ' The Select on Ctr picks which combo box and which table apply to the current position,
        ' so the result is always exactly six characters long.
        For Ctr = 1 To 6
            ' Cycle through the 6 digits
            Select Case Ctr
                Case 1 ' Category of tax scale
                    Temp = Combo1.Text
                    Select Case Temp
                        Case "Regular"
                            TTCChar = "R"
                        Case "Actors"
                            TTCChar = "A"
                        Case "Horticulturalists and shearers"
                            TTCChar = "C"
                        Case "Seniors and pensioners"
                            TTCChar = "S"
                        Case "Working holiday makers"
                            TTCChar = "H"
                        Case "Seasonal worker programme"
                            TTCChar = "W"
                        Case "Foreign resident"
                            TTCChar = "F"
                        Case "No TFN"
                            TTCChar = "N"
                        Case "ATO defined"
                            TTCChar = "D"
                        Case "Voluntary agreement"
                            TTCChar = "V"
                        ' Text that matches no entry, including an empty box, falls back to
                        ' Regular, so position 1 is never left blank.
                        Case Else ' Default option
                            TTCChar = "R"
                    End Select
                Case 2 ' Options
                    Temp = Combo2.Text
                    Select Case Temp
                        Case "Tax free threshold"
                            TTCChar = "T"
                        Case "No tax free threshold"
                            TTCChar = "N"
                        Case "Daily work pattern"
                            TTCChar = "D"
                        Case "Promotional activity or programme"
                            TTCChar = "P"
                        Case "Foreign tax resident"
                            TTCChar = "F"
                        Case "Australian tax resident"
                            TTCChar = "A"
                        Case "Registered"
                            TTCChar = "R"
                        Case "Unregistered"
                            TTCChar = "U"
                        Case "Commissioner's installment rate"
                            TTCChar = "C"
                        Case "Other rate"
                            TTCChar = "O"
                        Case "Single"
                            TTCChar = "S"
                        Case "Married"
                            TTCChar = "M"
                        Case "Illness separated"
                            TTCChar = "I"
                        Case "Downward variation"
                            TTCChar = "V"
                        Case "Death beneficiary"
                            TTCChar = "B"
                        Case "Non-employee"
                            TTCChar = "Z"
                        ' An unmatched option falls back to "T", the same letter as Tax free
                        ' threshold.
                        Case Else ' Default option
                            TTCChar = "T"
                    End Select
                Case 3 ' Study training support
                    Temp = Combo3.Text
                    Select Case Temp
                        Case "Study and training support loan"
                            TTCChar = "S"
                        Case Else ' Default option
                            ' Both "Not applicable" and any unmatched text give "X".
                            TTCChar = "X"
                    End Select
                Case 4 ' Medicare levy surcharge
                    Temp = Combo4.Text
                    Select Case Temp
                        Case "Tier 1"
                            TTCChar = "1"
                        Case "Tier 2"
                            TTCChar = "2"
                        Case "Tier 3"
                            TTCChar = "3"
                        Case Else ' Default option
                            ' "Not applicable" is not listed, so it reaches this branch and
                            ' becomes "X", as it does in positions 5 and 6.
                            TTCChar = "X"
                    End Select
                Case 5 ' Medicare levy exemption
                    Temp = Combo5.Text
                    Select Case Temp
                        Case "Half"
                            TTCChar = "H"
                        Case "Full"
                            TTCChar = "F"
                        Case Else ' Default option
                            TTCChar = "X"
                    End Select
                Case 6 ' Medicare levy reduction
                    Temp = Combo6.Text
                    Select Case Temp
                        Case "Spouse"
                            ' Spouse is coded "0" and the child counts follow as "1" to "9", with
                            ' "A" for ten or more. ShowTTC relies on this order when it turns the
                            ' digits back into list positions.
                            TTCChar = "0"
                        Case "1 child"
                            TTCChar = "1"
                        Case "2 children"
                            TTCChar = "2"
                        Case "3 children"
                            TTCChar = "3"
                        Case "4 children"
                            TTCChar = "4"
                        Case "5 children"
                            TTCChar = "5"
                        Case "6 children"
                            TTCChar = "6"
                        Case "7 children"
                            TTCChar = "7"
                        Case "8 children"
                            TTCChar = "8"
                        Case "9 children"
                            TTCChar = "9"
                        Case "10 or more children"
                            TTCChar = "A"
                        Case Else ' Default option
                            TTCChar = "X"
                    End Select
            End Select
            ' One character is added per pass, so the default choices give "RTXXXX", the same code
            ' ShowTTC falls back to.
            TTC &= TTCChar ' Add the result to the TTC
        Next Ctr
    End Sub

    ''' <summary>
    ''' Loads a code into the boxes and remembers the calling form's ID. Position 1 must be handled
    ''' first, because selecting the category refills Combo2 to Combo6; any choice made in them
    ''' before that would be wiped out.
    ''' </summary>
    Public Sub ShowTTC(FormID As Integer, NewTTC As String)
        OrigID = FormID
        TTC = NewTTC
        ' Len returns 0 for Nothing, so a null, empty or wrong-length code is replaced by
        ' "RTXXXX": Regular, Tax free threshold, and not applicable for the rest.
        If Len(TTC) <> 6 Then
            TTC = "RTXXXX"
        End If
        Dim Ctr As Integer
        Dim TDigit As String
        For Ctr = 1 To 6
            ' Cycle through the 6 digits
            TDigit = Mid(TTC, Ctr, 1)
            ' Mid counts from 1, so Ctr 1 to 6 reads each character of the code in order.
            Select Case Ctr
                Case 1 ' Category of tax scale
                    ' The list positions assume Combo1 holds the categories in the order named in
                    ' SetOptions' case comments: Regular at 0 through Voluntary agreement at 9.
                    Select Case TDigit
                        Case "R"
                            Combo1.SelectedIndex = 0
                        Case "A"
                            Combo1.SelectedIndex = 1
                        Case "C"
                            Combo1.SelectedIndex = 2
                        Case "S"
                            Combo1.SelectedIndex = 3
                        Case "H"
                            Combo1.SelectedIndex = 4
                        Case "W"
                            Combo1.SelectedIndex = 5
                        Case "F"
                            Combo1.SelectedIndex = 6
                        Case "N"
                            Combo1.SelectedIndex = 7
                        Case "D"
                            Combo1.SelectedIndex = 8
                        Case "V"
                            Combo1.SelectedIndex = 9
                        Case Else ' Default option
                            Combo1.SelectedIndex = 0
                    End Select
                    ' Setting SelectedIndex raises SelectedIndexChanged only when the index
                    ' actually changes. This explicit call makes sure the lists are rebuilt for
                    ' the new category even when Combo1 already showed it.
                    SetOptions()
                Case 2 ' Options
                    Select Case TDigit
                        Case "T"
                            ' The option letter is turned back into its label, the same text that
                            ' ConstructTTC maps, and FindComboStringValue is given Combo2 and that
                            ' label. The position of the label differs between categories, so it
                            ' is found by text rather than by a fixed index.
                            FindComboStringValue(Combo2, "Tax free threshold")
                        Case "N"
                            FindComboStringValue(Combo2, "No tax free threshold")
                        Case "D"
                            FindComboStringValue(Combo2, "Daily work pattern")
                        Case "P"
                            FindComboStringValue(Combo2, "Promotional activity or programme")
                        Case "F"
                            FindComboStringValue(Combo2, "Foreign tax resident")
                        Case "A"
                            FindComboStringValue(Combo2, "Australian tax resident")
                        Case "R"
                            FindComboStringValue(Combo2, "Registered")
                        Case "U"
                            FindComboStringValue(Combo2, "Unregistered")
                        Case "C"
                            FindComboStringValue(Combo2, "Commissioner's installment rate")
                        Case "O"
                            FindComboStringValue(Combo2, "Other rate")
                        Case "S"
                            FindComboStringValue(Combo2, "Single")
                        Case "M"
                            FindComboStringValue(Combo2, "Married")
                        Case "I"
                            FindComboStringValue(Combo2, "Illness separated")
                        Case "V"
                            FindComboStringValue(Combo2, "Downward variation")
                        Case "B"
                            FindComboStringValue(Combo2, "Death beneficiary")
                        Case "Z"
                            FindComboStringValue(Combo2, "Non-employee")
                        Case Else ' Default option
                            ' An unknown letter selects the first option that SetOptions listed
                            ' for the current category.
                            Combo2.SelectedIndex = 0
                    End Select
                Case 3 ' Study training support
                    ' The loan is selected only when the category offers it as a second item. For
                    ' example, "CTSXXX" still shows Not applicable, because Horticulturalists and
                    ' shearers list only that one entry.
                    If TDigit = "S" AndAlso Combo3.Items.Count > 1 Then
                        Combo3.SelectedIndex = 1
                    Else ' Default option
                        Combo3.SelectedIndex = 0
                    End If
                Case 4 ' Medicare levy surcharge
                    ' When the category offers only "Not applicable", the digit is replaced by an
                    ' empty string, so the Else branch selects index 0. Otherwise "1" to "3"
                    ' select the items at the same positions, Tier 1 to Tier 3.
                    Select Case If(Combo4.Items.Count > 1, TDigit, "")
                        Case "1"
                            Combo4.SelectedIndex = 1
                        Case "2"
                            Combo4.SelectedIndex = 2
                        Case "3"
                            Combo4.SelectedIndex = 3
                        Case Else ' Default option
                            Combo4.SelectedIndex = 0
                    End Select
                Case 5 ' Medicare levy exemption
                    ' As in position 4, a category with only "Not applicable" forces index 0.
                    ' Otherwise "H" and "F" select Half and Full at positions 1 and 2.
                    Select Case If(Combo5.Items.Count > 1, TDigit, "")
                        Case "H"
                            Combo5.SelectedIndex = 1
                        Case "F"
                            Combo5.SelectedIndex = 2
                        Case Else ' Default option
                            Combo5.SelectedIndex = 0
                    End Select
                Case 6 ' Medicare levy reduction
                    ' Each code is one position behind its list position, because "Not applicable"
                    ' sits at index 0. For example, "0" selects index 1 (Spouse), and "2" selects
                    ' index 3 ("2 children").
                    Select Case If(Combo6.Items.Count > 1, TDigit, "")
                        Case "0"
                            Combo6.SelectedIndex = 1
                        Case "1"
                            Combo6.SelectedIndex = 2
                        Case "2"
                            Combo6.SelectedIndex = 3
                        Case "3"
                            Combo6.SelectedIndex = 4
                        Case "4"
                            Combo6.SelectedIndex = 5
                        Case "5"
                            Combo6.SelectedIndex = 6
                        Case "6"
                            Combo6.SelectedIndex = 7
                        Case "7"
                            Combo6.SelectedIndex = 8
                        Case "8"
                            Combo6.SelectedIndex = 9
                        Case "9"
                            Combo6.SelectedIndex = 10
                        Case "A"
                            Combo6.SelectedIndex = 11
                        Case Else ' Default option
                            Combo6.SelectedIndex = 0
                    End Select
            End Select
        Next Ctr
    End Sub


    ''' <summary>
    ''' Refills Combo2 to Combo6 with the choices that are valid for the selected category. ShowTTC
    ''' selects Tier, Half/Full, child-count and loan items by position, so in these lists "Not
    ''' applicable" must stay first and the other items must keep their order.
    ''' </summary>
    Private Sub SetOptions()
        ' Clear combo boxes as they will be populated to suit the tax treatment
        Combo2.Items.Clear()
        Combo3.Items.Clear()
        Combo4.Items.Clear()
        Combo5.Items.Clear()
        Combo6.Items.Clear()
        ' The case numbers are Combo1 list positions, so they must follow the same order as the
        ' letters in ShowTTC and the texts in ConstructTTC.
        Select Case Combo1.SelectedIndex
            Case 0 ' Regular
                Combo2.Items.Add("Tax free threshold")
                Combo2.Items.Add("No tax free threshold")
                Combo2.Items.Add("Daily work pattern")
                Combo3.Items.Add("Not applicable")
                Combo3.Items.Add("Study and training support loan")
                Combo4.Items.Add("Not applicable")
                Combo4.Items.Add("Tier 1")
                Combo4.Items.Add("Tier 2")
                Combo4.Items.Add("Tier 3")
                Combo5.Items.Add("Not applicable")
                Combo5.Items.Add("Half")
                Combo5.Items.Add("Full")
                Combo6.Items.Add("Not applicable")
                Combo6.Items.Add("Spouse")
                Combo6.Items.Add("1 child")
                Combo6.Items.Add("2 children")
                Combo6.Items.Add("3 children")
                Combo6.Items.Add("4 children")
                Combo6.Items.Add("5 children")
                Combo6.Items.Add("6 children")
                Combo6.Items.Add("7 children")
                Combo6.Items.Add("8 children")
                Combo6.Items.Add("9 children")
                Combo6.Items.Add("10 or more children")
            Case 1 ' Actors
                Combo2.Items.Add("Tax free threshold")
                Combo2.Items.Add("No tax free threshold")
                Combo2.Items.Add("Daily work pattern")
                Combo2.Items.Add("Promotional activity or programme")
                Combo3.Items.Add("Not applicable")
                Combo3.Items.Add("Study and training support loan")
                Combo4.Items.Add("Not applicable")
                Combo4.Items.Add("Tier 1")
                Combo4.Items.Add("Tier 2")
                Combo4.Items.Add("Tier 3")
                Combo5.Items.Add("Not applicable")
                Combo5.Items.Add("Half")
                Combo5.Items.Add("Full")
                Combo6.Items.Add("Not applicable")
                Combo6.Items.Add("Spouse")
                Combo6.Items.Add("1 child")
                Combo6.Items.Add("2 children")
                Combo6.Items.Add("3 children")
                Combo6.Items.Add("4 children")
                Combo6.Items.Add("5 children")
                Combo6.Items.Add("6 children")
                Combo6.Items.Add("7 children")
                Combo6.Items.Add("8 children")
                Combo6.Items.Add("9 children")
                Combo6.Items.Add("10 or more children")
            ' Categories that list only "Not applicable" for Combo3 to Combo6 always produce "X"
            ' in positions 3 to 6 when the code is built.
            Case 2 ' Horticulturalists and shearers
                Combo2.Items.Add("Tax free threshold")
                Combo2.Items.Add("No tax free threshold")
                Combo2.Items.Add("Foreign tax resident")
                Combo3.Items.Add("Not applicable")
                Combo4.Items.Add("Not applicable")
                Combo5.Items.Add("Not applicable")
                Combo6.Items.Add("Not applicable")
            Case 3 ' Seniors and pensioners
                Combo2.Items.Add("Single")
                Combo2.Items.Add("Married")
                Combo2.Items.Add("Illness separated")
                Combo3.Items.Add("Not applicable")
                Combo3.Items.Add("Study and training support loan")
                Combo4.Items.Add("Not applicable")
                Combo4.Items.Add("Tier 1")
                Combo4.Items.Add("Tier 2")
                Combo4.Items.Add("Tier 3")
                Combo5.Items.Add("Not applicable")
                Combo5.Items.Add("Half")
                Combo5.Items.Add("Full")
                Combo6.Items.Add("Not applicable")
                Combo6.Items.Add("Spouse")
                Combo6.Items.Add("1 child")
                Combo6.Items.Add("2 children")
                Combo6.Items.Add("3 children")
                Combo6.Items.Add("4 children")
                Combo6.Items.Add("5 children")
                Combo6.Items.Add("6 children")
                Combo6.Items.Add("7 children")
                Combo6.Items.Add("8 children")
                Combo6.Items.Add("9 children")
                Combo6.Items.Add("10 or more children")
            Case 4 ' Working holiday makers
                Combo2.Items.Add("Registered")
                Combo2.Items.Add("Unregistered")
                Combo2.Items.Add("Foreign tax resident")
                Combo3.Items.Add("Not applicable")
                Combo4.Items.Add("Not applicable")
                Combo5.Items.Add("Not applicable")
                Combo6.Items.Add("Not applicable")
            ' Only one option is offered here, so this category always produces "WPXXXX".
            Case 5 ' Seasonal worker programme
                Combo2.Items.Add("Promotional activity or programme")
                Combo3.Items.Add("Not applicable")
                Combo4.Items.Add("Not applicable")
                Combo5.Items.Add("Not applicable")
                Combo6.Items.Add("Not applicable")
            ' Combo2 has only Foreign tax resident, so this category yields "FF" followed by "S"
            ' or "X" for the loan and then "XXX".
            Case 6 ' Foreign resident
                Combo2.Items.Add("Foreign tax resident")
                Combo3.Items.Add("Not applicable")
                Combo3.Items.Add("Study and training support loan")
                Combo4.Items.Add("Not applicable")
                Combo5.Items.Add("Not applicable")
                Combo6.Items.Add("Not applicable")
            Case 7 ' No TFN
                Combo2.Items.Add("Foreign tax resident")
                Combo2.Items.Add("Australian tax resident")
                Combo3.Items.Add("Not applicable")
                Combo4.Items.Add("Not applicable")
                Combo5.Items.Add("Not applicable")
                Combo6.Items.Add("Not applicable")
            Case 8 ' ATO defined
                Combo2.Items.Add("Downward variation")
                Combo2.Items.Add("Death beneficiary")
                Combo2.Items.Add("Non-employee")
                Combo3.Items.Add("Not applicable")
                Combo4.Items.Add("Not applicable")
                Combo5.Items.Add("Not applicable")
                Combo6.Items.Add("Not applicable")
            Case 9 ' Voluntary agreement
                Combo2.Items.Add("Commissioner's installment rate")
                Combo2.Items.Add("Other rate")
                Combo3.Items.Add("Not applicable")
                Combo4.Items.Add("Not applicable")
                Combo5.Items.Add("Not applicable")
                Combo6.Items.Add("Not applicable")
        End Select
        ' Clearing the items removes any selection, so each refilled box shows its first entry.
        ' After every category change, the options therefore start at the first choice and "Not
        ' applicable".
        If Combo2.SelectedIndex = -1 Then Combo2.SelectedIndex = 0
        If Combo3.SelectedIndex = -1 Then Combo3.SelectedIndex = 0
        If Combo4.SelectedIndex = -1 Then Combo4.SelectedIndex = 0
        If Combo5.SelectedIndex = -1 Then Combo5.SelectedIndex = 0
        If Combo6.SelectedIndex = -1 Then Combo6.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Closes without touching the caller, so the employee details form keeps whatever code it
    ''' already had.
    ''' </summary>
    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
        Me.Close()
    End Sub

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        ' Return tax treatment code by constructing it and populating the employee details form.
        Dim TempForm As MyBaseFormClass

        ' The ID stored by ShowTTC finds the caller. The code is written only if that form is an
        ' EmployeeDetailsForm; otherwise the form simply closes.
        TempForm = GetFormRefFromID(OrigID)
        If TypeOf TempForm Is EmployeeDetailsForm Then
            ' Any box left without a selection shows a message, and Exit Sub keeps the form open
            ' so the choice can be completed.
            If Combo1.SelectedIndex = -1 Or
               Combo2.SelectedIndex = -1 Or
               Combo3.SelectedIndex = -1 Or
               Combo4.SelectedIndex = -1 Or
               Combo5.SelectedIndex = -1 Or
               Combo6.SelectedIndex = -1 Then
                MyMsgBox("You must select a value for all items.", "Automation", False, "")
                Exit Sub
            End If
            ' ConstructTTC must run before the copy because it replaces the TTC field, which until
            ' then still holds the incoming code.
            ConstructTTC()
            DirectCast(TempForm, EmployeeDetailsForm).TTC.Text = TTC
        End If
        Me.Close()
    End Sub

    ''' <summary>
    ''' When the user picks another category, the other five boxes are refilled and reset to their
    ''' first entries, so earlier choices are discarded rather than carried into a category that may
    ''' not allow them.
    ''' </summary>
    Private Sub Combo1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Combo1.SelectedIndexChanged
        SetOptions()
    End Sub
End Class

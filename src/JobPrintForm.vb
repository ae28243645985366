''' <summary>
''' A print-options dialog for one job or, when Multi is set, for a batch printed by a SalesForm
''' found through DependencyID. JobID, JobType, ClosedDate, Multi, HaveChecklists and HaveDiag must
''' be set before PrepMe, which reads them. PrepMe loads the saved choices from the Print settings,
''' runs CheckOptions and labels the invoice button. Each print button saves the current choices,
''' hands off to SalesForm.DoPrint or a single-job report routine, then closes the form.
''' </summary>
Public Class JobPrintForm

    Public JobID As Integer
    Public JobType As String
    Public ClosedDate As String
    Public Multi As Boolean
    Public HaveChecklists As Boolean
    Public HaveDiag As Boolean

    Private Sub JobPrintForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load


    End Sub

    Public Overrides Sub PrepMe()

        ' In Multi mode PrintOption0 is disabled, and CheckOptions then moves a leftover
        ' PrintOption0 selection over to PrintOption1.
        PrintOption0.Enabled = Not Multi

        ' A setting counts as on only when it reads as 1, so any other stored value leaves the box
        ' unchecked.
        PrintOption1.Checked = GetInteger(GetIniVal("Print", "StraightToPrinter")) = 1
        PrintAttachments.Checked = GetInteger(GetIniVal("Print", "PrintAttachments")) = 1
        HideFP.Checked = GetInteger(GetIniVal("Print", "HideFixedPriceParts")) = 1
        FirstPageCheck.Checked = GetInteger(GetIniVal("Print", "FirstPage")) = 1

        CheckOptions()

        ' For example, a single job that is not an Estimate and has an empty ClosedDate gets
        ' "Summary", which the click handler then gates on CheckAccess.
        If Multi Then
            PrintInvoiceBut.Text = "Invoice"
        Else
            If JobType = "Estimate" Then
                PrintInvoiceBut.Text = "Estimate"
            Else
                If ClosedDate <> "" Then
                    PrintInvoiceBut.Text = "Invoice"
                Else
                    PrintInvoiceBut.Text = "Summary"
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Attachments are only offered with PrintOption1 and when the job has checklists or
    ''' diagnostics, and they are unchecked when disabled. FirstPageCheck keeps its checked state
    ''' when disabled, so the job card paths AND it with PrintOption1.
    ''' </summary>
    Private Sub CheckOptions()

        If Not PrintOption0.Enabled And PrintOption0.Checked Then
            PrintOption1.Checked = True
        End If

        PrintAttachments.Enabled = PrintOption1.Checked And (HaveChecklists Or HaveDiag)
        If Not PrintAttachments.Enabled Then PrintAttachments.Checked = False

        FirstPageCheck.Enabled = PrintOption1.Checked

    End Sub

    ''' <summary>
    ''' Writes 1 or 0 so that PrepMe's "= 1" test reads each choice back unchanged.
    ''' </summary>
    Private Sub SaveOptions()

        SetIniVal("Print", "StraightToPrinter", If(PrintOption1.Checked, "1", "0"))
        SetIniVal("Print", "PrintAttachments", If(PrintAttachments.Checked, "1", "0"))
        SetIniVal("Print", "HideFixedPriceParts", If(HideFP.Checked, "1", "0"))
        SetIniVal("Print", "FirstPage", If(FirstPageCheck.Checked, "1", "0"))
        Exit Sub


    End Sub

    Private Sub PrintInvoiceBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintInvoiceBut.Click

        ' Only the Summary caption needs access check 23. On denial nothing is saved or printed
        ' and the form stays open.
        If PrintInvoiceBut.Text = "Summary" Then If Not CheckAccess(23, -1, "Access denied." & vbCrLf & vbCrLf & "The current user does not have permission to use this function.") Then Exit Sub
        SaveOptions()
        If Multi Then

            ' If the form found by DependencyID is not a SalesForm, nothing prints but the dialog
            ' still closes.
            Dim r = GetFormRefFromID(Me.DependencyID)

            If TypeOf (r) Is SalesForm Then
                CType(r, SalesForm).DoPrint("Invoice", PrintAttachments.Checked, HideFP.Checked, FirstPageCheck.Checked)
            End If
        Else

            DoInvoice(JobID, "", PrintOption1.Checked, PrintAttachments.Checked, HideFP.Checked, True, False, 0, "", "")
        End If
        Me.Close()
    End Sub

    Private Sub PrintWorkOrderBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintWorkOrderBut.Click

        SaveOptions()
        If Multi Then

            Dim r = GetFormRefFromID(Me.DependencyID)

            If TypeOf (r) Is SalesForm Then
                ' Work orders ignore the attachment, fixed-price and first-page choices.
                CType(r, SalesForm).DoPrint("Work order", False, False, False)
            End If
        Else

            DoWorkOrderReport(JobID, PrintOption1.Checked, True)
        End If
        Me.Close()
    End Sub

    Private Sub PrintJobCardBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintJobCardBut.Click

        SaveOptions()
        If Multi Then

            Dim r = GetFormRefFromID(Me.DependencyID)

            If TypeOf (r) Is SalesForm Then
                CType(r, SalesForm).DoPrint("Job card", PrintAttachments.Checked, False, FirstPageCheck.Checked And PrintOption1.Checked)
            End If
        Else


            ' Attachments are split by what the job has. For example, with attachments checked,
            ' HaveChecklists True and HaveDiag False, this passes True for checklists and False
            ' for diagnostics.
            DoJobCardReport(JobID, PrintOption1.Checked, PrintAttachments.Checked And HaveChecklists, PrintAttachments.Checked And HaveDiag, True, FirstPageCheck.Checked And PrintOption1.Checked)

        End If
        Me.Close()
    End Sub

    ''' <summary>
    ''' Both option handlers rerun CheckOptions so the dependent boxes track the current selection.
    ''' </summary>
    Private Sub PrintOption1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintOption1.CheckedChanged
        CheckOptions()
    End Sub

    Private Sub PrintOption0_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintOption0.CheckedChanged
        CheckOptions()
    End Sub

End Class

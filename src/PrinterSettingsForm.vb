Public Class PrinterSettingsForm
    ''' <summary>
    ''' Every control tagged "Print" is named after its key in the [Print] section of
    ''' Automation.ini. A CheckBox is stored as "1" or "0", anything else as its text.
    ''' </summary>
    Private Const IniSection As String = "Print"

    Private Sub PrinterSettingsForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        For Each P As String In System.Drawing.Printing.PrinterSettings.InstalledPrinters
            ReportPrinter.Items.Add(P)
            InvoicePrinter.Items.Add(P)
            JobCardPrinter.Items.Add(P)
        Next
        ReceiptPrinter.Items.AddRange(System.IO.Ports.SerialPort.GetPortNames())
        ReceiptBaud.Items.AddRange({"9600", "19200", "38400", "57600", "115200"})
        ' Only the last two texts are acted on when a non-cash invoice is printed (ReportModule.Invoice).
        InvoiceReceiptPrinter.Items.AddRange({"Never use receipt printer", "Always use receipt printer", "Prompt for which printer to use"})
        ' "Type 1" and any other text print the standard layouts.
        InvoiceFormat.Items.AddRange({"Type 1", "Type 1B", "Type 1C", "Type 1D", "Type 1E", "Type 2", "Type 2B"})
        JobCardFormat.Items.AddRange({"Type 1", "Type 2", "Type 3"})
        BookingSheetFormat.Items.AddRange({"Type 1", "Type 2"})

        For Each C As Control In GetAllFormControls(Me)
            If GetControlTagString(C) = IniSection Then
                If TypeOf C Is CheckBox Then
                    DirectCast(C, CheckBox).Checked = (GetInteger(GetIniVal(IniSection, C.Name)) = 1)
                Else
                    C.Text = GetIniVal(IniSection, C.Name)
                End If
            End If
        Next
        ShowBarColour()
    End Sub

    Private Sub ShowBarColour()
        ' The report reads the colour as one packed ARGB integer; no number means no colour.
        If IsNumeric(BarColour.Text) Then
            BarColourBut.BackColor = Color.FromArgb(GetInteger(BarColour.Text))
        Else
            BarColourBut.BackColor = SystemColors.Control
        End If
    End Sub

    Private Sub BarColourBut_Click(sender As Object, e As EventArgs) Handles BarColourBut.Click
        Using CD As New ColorDialog With {.Color = BarColourBut.BackColor}
            If CD.ShowDialog(Me) = DialogResult.OK Then
                BarColour.Text = CD.Color.ToArgb.ToString
                ShowBarColour()
            End If
        End Using
    End Sub

    Private Sub LogoBut_Click(sender As Object, e As EventArgs) Handles LogoBut.Click
        ' Reports look for the logo by file name in the Logos folder beside the program.
        Using FD As New OpenFileDialog With {.InitialDirectory = AppDotPath() & "Logos", .FileName = Logo.Text}
            If FD.ShowDialog(Me) = DialogResult.OK Then Logo.Text = System.IO.Path.GetFileName(FD.FileName)
        End Using
    End Sub

    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
        Me.Close()
    End Sub

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        For Each C As Control In GetAllFormControls(Me)
            If GetControlTagString(C) = IniSection Then
                If TypeOf C Is CheckBox Then
                    SetIniVal(IniSection, C.Name, If(DirectCast(C, CheckBox).Checked, "1", "0"))
                Else
                    SetIniVal(IniSection, C.Name, C.Text)
                End If
            End If
        Next
        ' The program keeps these settings in memory from start-up, so read them again now.
        GetControlVariables()
        SaveOriginalValues()
        Me.Close()
    End Sub

End Class

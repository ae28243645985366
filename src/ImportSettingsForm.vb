''' <summary>
''' Copies settings, letters, logos and PDFs from an Automation Client installation into this
''' program's folder, then restarts the program. On Load, CheckForAC finds the client folder, stores
''' each source path in a field and enables each checkbox only when its source exists. OKBut_Click
''' later reads those same fields, so it depends on Load having run first. Each ticked option is
''' copied in turn, and its result is added as one line of a single notice, which is shown before
''' ShutDown(True).
''' </summary>
Public Class ImportSettingsForm
    ''' <summary>
    ''' Default client folder, used unless the INI names another one.
    ''' </summary>
    Dim ACFolder As String = "C:\Automation Client"
    Dim ACEXE As String = "Automation Client.exe"
    Dim INIFile As String = "Workshop.ini"
    ''' <summary>
    ''' CheckForAC fills in these full paths, so they stay empty until Load has run.
    ''' </summary>
    Dim ACEXE_FP As String
    Dim INIFile_FP As String
    Dim LettersFolder As String
    Dim PDFFolder As String
    Dim LogosFolder As String

    ''' <summary>
    ''' Existence flags recorded at Load; OKBut_Click copies from the paths without checking them
    ''' again.
    ''' </summary>
    Dim dir_exists As Boolean
    Dim ac_exists As Boolean
    Dim ini_exists As Boolean
    Dim LettersExist As Boolean
    Dim PDFExist As Boolean
    Dim LogosExist As Boolean
    Private Sub ImportSettingsForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call CheckForAC()
    End Sub

    ''' <summary>
    ''' Builds every source path from ACFolder and records which parts exist. Runs once on
    ''' Load, so the result reflects the disk at the moment the dialog opened.
    ''' </summary>
    Private Sub CheckForAC()
        ' A folder set in INI [Utils] "Automation Client" stands in for the default one, as OpenUtil
        ' keeps the other programs' paths there.
        If GetIniVal("Utils", "Automation Client") <> "" Then ACFolder = GetIniVal("Utils", "Automation Client")
        ACEXE_FP = System.IO.Path.Combine(ACFolder, ACEXE)
        INIFile_FP = System.IO.Path.Combine(ACFolder, INIFile)
        LettersFolder = System.IO.Path.Combine(ACFolder, "Letters")
        PDFFolder = System.IO.Path.Combine(ACFolder, "PDF")
        LogosFolder = System.IO.Path.Combine(ACFolder, "Logos")

        dir_exists = MyDirectoryExists(ACFolder)
        ac_exists = MyFileExists(ACEXE_FP)
        ini_exists = MyFileExists(INIFile_FP)
        LettersExist = MyDirectoryExists(LettersFolder)
        PDFExist = MyDirectoryExists(PDFFolder)
        LogosExist = MyDirectoryExists(LogosFolder)

        If dir_exists Then
            ClientLocation.Text = ACFolder
            ' The box is enabled whenever the folder exists, even if nothing inside it does. In
            ' that case every option ends up unticked, so OK shows nothing and does not restart.
            SettingsBox.Enabled = True
            ImportLocal.Enabled = ini_exists
            ImportLetters.Enabled = LettersExist
            ImportLogos.Enabled = LogosExist
            ImportPDFs.Enabled = PDFExist
        Else
            ClientLocation.Text = "<not found>"
            SettingsBox.Enabled = False
        End If
        ' An option that cannot be chosen (every one with no client folder) is unticked as well as
        ' disabled, so OK imports only what was found.
        For Each ctrl As Control In SettingsBox.Controls
            ' Only CheckBox children are changed; any other control in the box is left as it is.
            If TypeOf ctrl Is CheckBox AndAlso Not ctrl.Enabled Then
                DirectCast(ctrl, CheckBox).Checked = False
            End If
        Next
    End Sub

    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
        Me.Close()
    End Sub

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        ' With no client folder found, OK does nothing and the dialog stays open until Cancel is
        ' pressed.
        If SettingsBox.Enabled = True Then
            Dim NoticeBody As String = ""

            'copy local settings
            If ImportLocal.Checked Then
                ' A separator is added only after an earlier message, so messages sit one per line
                ' with no leading blank. For example, ticking Local and Logos gives "Local
                ' settings imported.", a newline, then "Logos imported.".
                If NoticeBody <> "" Then NoticeBody = NoticeBody & vbNewLine
                ' The client's Workshop.ini is saved under the new name Automation.ini in
                ' AppDotPath.
                If MyFileCopy(INIFile_FP, System.IO.Path.Combine(AppDotPath, "Automation.ini"), False) Then
                    NoticeBody = NoticeBody & "Local settings imported."
                Else
                    NoticeBody = NoticeBody & "Local settings failed to import."
                End If
            End If

            'import letters
            If ImportLetters.Checked Then
                If NoticeBody <> "" Then NoticeBody = NoticeBody & vbNewLine
                ' A False result only changes the message; the remaining options are still
                ' attempted.
                If CopyAllFiles(LettersFolder, System.IO.Path.Combine(AppDotPath, "Letters")) Then
                    NoticeBody = NoticeBody & "Letters imported."
                Else
                    NoticeBody = NoticeBody & "Letter import encountered issues."
                End If
            End If

            'import logos
            If ImportLogos.Checked Then
                If NoticeBody <> "" Then NoticeBody = NoticeBody & vbNewLine
                If CopyAllFiles(LogosFolder, System.IO.Path.Combine(AppDotPath, "Logos")) Then
                    NoticeBody = NoticeBody & "Logos imported."
                Else
                    NoticeBody = NoticeBody & "Logo import encountered issues."
                End If
            End If

            'import pdfs
            If ImportPDFs.Checked Then
                If NoticeBody <> "" Then NoticeBody = NoticeBody & vbNewLine
                If CopyAllFiles(PDFFolder, System.IO.Path.Combine(AppDotPath, "PDF")) Then
                    NoticeBody = NoticeBody & "PDFs imported."
                Else
                    NoticeBody = NoticeBody & "PDF import encountered issues."
                End If
            End If

            ' An empty notice means no option was ticked, so nothing is shown and no restart
            ' happens.
            If NoticeBody <> "" Then
                If NoticeBody <> "" Then NoticeBody = NoticeBody & vbNewLine & vbNewLine
                ' A blank line separates the per-option results from the restart notice.
                NoticeBody = NoticeBody & "The program will now restart."
                MyMsgBox(NoticeBody, "Automation", False, "")
                ' Runs after the message box even if some copies failed.
                ShutDown(True)
            End If
        End If
    End Sub
End Class

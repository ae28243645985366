Imports System.Reflection
Imports RelEval
Imports Syncfusion.Windows.Forms.Grid
Imports TenTec.Windows.iGridLib

Partial Module FormUtilModule


	Async Sub DoQuickSupport()

		' When InitOp returns False the routine exits before any folder is created or any file
		' downloaded.
		If Not InitOp("Sollatia QuickSupport", False, False, False) Then Exit Sub

		Dim qsFileName As String = "SollatiaQS_en-idctnfxxhb.exe"
		Dim qsFileZip As String = "SollatiaQS_en-idctnfxxhb.zip"

		Dim qsLocalFolder As String = AppDotPath() & "\System"
		MyDirectoryCreate(qsLocalFolder)
		Dim qsLocalPath As String = qsLocalFolder & "\" & qsFileName

		' The download runs only when the executable is missing, so later runs reuse the copy
		' already stored under System.
		If Not MyFileExists(qsLocalPath) Then
			WaitOn()
			OpStatusUpdate("Downloading Sollatia QuickSupport...", False)
			Dim msg As String = Await MyDownloadFileAsync("https://www.sollatia.com.au/client/" & qsFileZip, qsLocalPath, 15, Nothing)
			WaitOff()
			' A non-empty message means the download failed: it is shown, the browser is sent to
			' the alternate site, and the operation ends.
			If msg <> "" Then
				MyMsgBox("Unable to locate or download Sollatia QuickSupport." & vbCrLf & vbCrLf & msg & vbCrLf & vbCrLf _
					   & "Trying alternate site.", "Automation", False, "")
				LaunchURL("https://get.teamviewer.com/sollatia")
				EndOp(False)
				Exit Sub
			End If
		End If
		OpStatusUpdate("Opening Sollatia QuickSupport...", False)
		LaunchURL(qsLocalPath)

		' Waits before ending the operation.
		Await WaitAndCheckForCancel(5)
		EndOp(False)

	End Sub

End Module

Imports Automation.ReportModule
Imports Automation.Glob.GlobModule

Module TillModule

	Public Declare Function OpenUSBcr Lib "usbcr.dll" Alias "OpenUSBcr" () As Integer
	Public Declare Function CloseUSBcr Lib "usbcr.dll" Alias "CloseUSBcr" () As Integer
	Public Declare Function DrawerOpen Lib "usbcr.dll" Alias "DrawerOpen" (ID As Integer) As Integer
	Public Declare Function DrawerState Lib "usbcr.dll" Alias "DrawerState" (ID As Integer) As Integer
	Public Declare Function RetrieveStatistics Lib "usbcr.dll" Alias "RetrieveStatistics" (ID As Integer,
																						  idx As Integer,
																						  buf As IntPtr,
																						  size As Integer) As Integer

#Disable Warning IDE1006 ' Naming Styles
	Declare Function OpenUSB Lib "usbcr.dll" () As Integer
	Declare Function CloseUSB Lib "usbcr.dll" () As Integer
#Enable Warning IDE1006 ' Naming Styles

	Public Sub OpenUSBTill()
		Try
			' Open the USB port
			Dim ret As Integer = OpenUSB()
			' The DLL reports failure as any nonzero return code, and If on an Integer is true for
			' any nonzero value.
			If ret Then
				MyMsgBox($"Unable to initialise USB till.{vbCrLf}{vbCrLf}Return code {ret}.", "Automation", False, "")
				Exit Sub
			End If

			' Open the USB drawer
			ret = DrawerOpen(7)
			' A failed drawer open only shows a message and falls through, so the port is still
			' closed below.
			If ret Then
				MyMsgBox($"Unable to open USB till.{vbCrLf}{vbCrLf}Return code {ret}.", "Automation", False, "")
			End If

			' Close the USB port
			ret = CloseUSB()
		Catch ex As Exception
			HandleException(ex, "while opening USB till", "", "OpenUSBTill")
		End Try

	End Sub

	Dim InOpenTill As Boolean
	''' <summary>
	''' Open the till.
	''' </summary>
	''' <remarks>
	''' Either sends the open command on the serial port, or (for USB till types) opens the till drawer.
	''' </remarks>
	Public Sub OpenTill()
		' InOpenTill stops a second call from starting while one is still running. It is always
		' reset, because exceptions from OpenTill_ are caught first.
		If UseTill AndAlso TillPort <> "" AndAlso Not InOpenTill Then
			InOpenTill = True
			WaitOn()
			Try
				OpenTill_()
			Catch ex As Exception
				HandleException(ex, "while opening till", "", "OpenTill")
			End Try
			WaitOff()
			InOpenTill = False
		End If

	End Sub

	Private Sub OpenTill_()
		Dim i As Integer
		Dim Port As String
		Dim ret As Integer
		Dim Portx As MySerialPort

		If Left(TillPort, 3) = "COM" Then
			Port = Right(TillPort, 1)
			i = GetInteger(Port)
		End If

		'find and open port
		If TillPort = "USB" Then
			OpenUSBTill()
		Else
			ret = ReceiptBaud
			' A ReceiptBaud of zero means no rate is set, so 19200 is used.
			If ret = 0 Then ret = 19200
			Portx = New MySerialPort(TillPort, ret)
			If Portx.OpenPort() Then
				' TillPrinter chooses between the printer command sequence and a plain string.
				If TillPrinter Then
					Portx.SendData(ChrW(27) + "p" + ChrW(1) + "n" + ChrW(1)) ' open the till
				Else
					Portx.SendData("0000000000") 'open the till
				End If
				' Nothing is sent and nothing is closed when OpenPort fails.
				Portx.ClosePort()
			End If
		End If

	End Sub


End Module

Option Strict Off
Option Explicit On
Imports System.Management
Imports System.Net.NetworkInformation

Partial Friend Class PTMainForm
	Inherits System.Windows.Forms.Form

	Private d As Boolean

#Region "Old Run PT"

	''' <summary>
	''' Runs one whole test. Each block's window is loaded first, then playback and loop recording
	''' start, and the Do loop sweeps the devices until the test is stopped or no channel is active.
	''' Each sweep ends with a status page refresh, the setup file, any email and remote reports
	''' that are due, and a replot. With TestStatus 0 at the end, the used devices' capture buffers
	''' are disposed and the run button is reset. Any other status goes to Stop_PT.
	''' </summary>
	Sub OldRun_PT()
		Dim i As Integer
		Dim CurItem As Short

		Dim writestring As String
		Dim j As Integer
		Dim PctComp As Short
		Dim TestLimit As Single
		Dim NextExportTime, Xldata As Single
		Dim ExportToExcel As Boolean


        Dim DevNum As Integer

        Dim channo, counter As Short
		Dim DevPlayed As Boolean

		Dim curdev As Short
		Dim WaveNum As Short
		Dim ChCount As Short
		Dim ChFileCount As Short
		Dim NextWriteTime As Single
		Dim ChannelPair As Short
		Dim WriteDeltaTime As Single
		Dim OutInfo As String
        Dim day, runs As Integer
        Dim CurDevStartTime, CurDevStopTime, CurDevStopTemp As Double
        Dim CurDevStartTemp As Short
		Dim status As Microsoft.DirectX.DirectSound.BufferStatus


		Try

			' Fixes the write interval at 10 for this run before anything is loaded.
			PT.WriteInterval = 10

			RecError = False

			' Each block's window is loaded at that block's recorded-sample count before any
			' playback starts.
			For i = 0 To PT.TotBlocks - 1
                Me.Text = HeaderLabel & ".  Preparing block # " & i.ToString & " to run..." & KTString
				LoadWindow((i), PT.RecSamples(i))
			Next i

            Me.Text = HeaderLabel & " - Main" & KTString

			_cmdPTBlockControl_0.Text = "Pause"
			' Playback is started, and loop recording begins after a half-second pause, so
			' recording always follows the signals.
			PlayWaves(99, "A")
			PauseTimer(0.5)
            StartPTLoopRec()

            ' Calls the selector's handler directly so the plot matches the selected block before
            ' the loop begins.
            cmbPTPlotControl_SelectedIndexChanged(Me.cmbMainBlockSelector, New System.EventArgs())
			RefreshPTGraph = True
			Do

				' A device carries two channels, so CurItem = curdev * 2 is its even channel.
				' Device 3 serves channels 6 and 7.
				For curdev = 0 To (maxchannels / 2) - 1
					If DeviceIsActive(CShort(curdev)) Then
						CurItem = curdev * 2
						DevPlayed = PT2.UseSignalList(PT.Block(CurItem))

						status = ADev.PlayBuf(ADev.PlayDeviceForChannel(CurItem)).Status
						' When the block plays from a signal list and the device's play buffer has
						' stopped, the signal is restarted on every channel whose block equals
						' this device's block. Capture is started without looping. Otherwise the
						' device's recording is awaited and its channels are processed.
						If DevPlayed And Not status.Playing Then
							For ChCount = 0 To maxchannels - 1
                                If PT.Block((ChCount)) = PT.Block((CurItem)) Then
									PlayWaves(ChCount, "B")
                                    ADev.CapBuf(ADev.CapDeviceForChannel(curdev * 2)).Start(False)

								End If
							Next ChCount
						Else
                            ' A failed wait skips processing and jumps past DoEvents straight to
                            ' the stop check.
                            If WaitForCurrentDeviceToFinishRecordingOK(CShort(curdev), CurDevStartTemp, CurDevStopTemp, CurDevStopTime) = False Then GoTo GoToNext
                            If LorRChannelInProgress(CShort(curdev)) Then ProcessChannelsOnCurDev(CShort(curdev), CurDevStopTime)
                        End If
                    End If
                    ' Lets the pause, stop and other controls run during the loop. They change the
                    ' status that is read just below.
                    Application.DoEvents()
GoToNext:
                    If PT.TestStatus = TestState.Stopped Then
						Exit Do
					End If

					' Stepping curdev back makes Next visit the same device again.
					If CheckingAgain Then curdev = curdev - 1

				Next curdev
				cmbPTBlocks_SelectedIndexChanged(Me.cmbMainStatusPageBlockSelector, New System.EventArgs())

                WriteTestSetupInfo()
				For j = 0 To PT.TotBlocks - 1
					' A period of zero or less turns reporting off. For example, with a period of
					' 60 and a next time of 60, a sweep at minute 61 sends a report and moves the
					' next time to 120. A backlog is cleared at one period per sweep.
					If Not PT.EmailNotifyPeriod(j) <= 0 And NextEmailReportTime(j) < MinutesSinceStart() Then
						SendEmailReport(j)
                        NextEmailReportTime(j) = NextEmailReportTime(j) + PT.EmailNotifyPeriod(j)
                    End If
                    If Not PT.RemoteReportPeriod(j) <= 0 And NextRemoteReportTime(j) < MinutesSinceStart() Then
                        UpdateRemoteData(CShort(j))
                        NextRemoteReportTime(j) = NextRemoteReportTime(j) + PT.RemoteReportPeriod(j)
                    End If

                Next j

                PlotData(0, 0, 99, False)
                ' The loop also ends once no channel is active, and TestStatus is left as it was.
                If SomeChannelsStillActive() = False Then Exit Do

            Loop
			StopVoltageMeasurement()
			' With TestStatus 0, the capture buffer of every device with at least one used channel
			' is disposed and the run button text is put back.
			If PT.TestStatus = 0 Then
				For DevNum = 0 To (maxchannels / 2) - 1
					If PT.ChStatus((2 * DevNum)) <> PTStatus.NotUsed Or PT.ChStatus(1 + (2 * DevNum)) <> PTStatus.NotUsed Then
                        If Not ADev.CapBuf(ADev.CapDeviceForChannel(2 * DevNum)) Is Nothing Then ADev.CapBuf(ADev.CapDeviceForChannel(2 * DevNum)).Dispose()
                    End If
                Next DevNum

                PTSetStatus("Run LifeTest")
                cmbPTBlocks_SelectedIndexChanged(Me.cmbMainStatusPageBlockSelector, New System.EventArgs())
            Else
				Stop_PT()

			End If
		Catch
			MsgBox("Error in Run_PT.  ")
			FileClose()
			Stop_PT()
		End Try

    End Sub


    ''' <summary>
    ''' Doubles a channel number, so 3 gives 6.
    ''' </summary>
    Function GetCurDev(ByVal chn As Short) As Short
        Return 2 * chn
    End Function

    ''' <summary>
    ''' Compares a typed activation code against a code derived from this machine's first Ethernet
    ''' physical address. On a match it writes Licence.bin in the layout that Authorized reads back.
    ''' On a mismatch it writes Activation Error.csv and returns. Exceptions, such as no Ethernet
    ''' interface or a code that is too short, end in the Catch with AuthorizationConfirmed False.
    ''' </summary>
    Private Sub ActivateLifeTest()

        Dim Acode As Double

        Dim macAddress As String = ""
        Dim networkCardMAC As String
        Dim ni As NetworkInterface
        Dim OutMac As String
        Dim queryString As String = "SELECT * FROM Win32_NetworkAdapterConfiguration WHERE IPEnabled = True"
        Dim searchProcedure As ManagementObjectSearcher = New ManagementObjectSearcher(queryString)
        Dim myReturnValue As ManagementObjectCollection = searchProcedure.Get()
        Dim myProperties As IPGlobalProperties = IPGlobalProperties.GetIPGlobalProperties()
        Dim nics As NetworkInterface() = NetworkInterface.GetAllNetworkInterfaces()
        Dim fillerValue As Short
        Dim noiseValue As Short
        Dim noiseValue2 As Short

        Try

            ' Only the first Ethernet interface in enumeration order is used. If there is none,
            ' macAddress stays empty and Long.Parse throws.
            For Each ni In nics
                If ni.NetworkInterfaceType = NetworkInterfaceType.Ethernet Then
                    macAddress = ni.GetPhysicalAddress().ToString()
                    Exit For
                End If
            Next ni

            ' The address text is read as hex. Six bytes give twelve hex digits, which fit in a
            ' Long.
            Dim value As Long = Long.Parse(macAddress, System.Globalization.NumberStyles.AllowHexSpecifier)
            ' For example, a value of 314159 gives 100000 ^ 0.3, about 31.62.
            Acode = (Val(value) / 3.14159) ^ (0.3)
            WriteDBugFile("Mac Address (ActivateToolStrip) = " & macAddress, False)

            WriteDebugInfo = False


            Dim dummystring As String
            dummystring = InputBox("Enter the activation code received from Northwind Instruments")

            Dim Name As String
            ' The text after the four-character marker is taken as the user name, and the text
            ' before it is the numeric code. A code without the marker makes the cut below throw.
            Name = dummystring.Substring(dummystring.IndexOf("YGYX") + 4)

            Dim str As String = ""

            ' Each character is lowered by 5 in its character code, so "F" becomes "A".
            For i As Short = 0 To Name.Length - 1
                str = str & Chr(Asc(Name.Substring(i, 1)) - 5)
            Next
            dummystring = dummystring.Substring(0, dummystring.IndexOf("YGYX"))
            Dim OutCode As Double
            ' For example, a numeric part of 7200 gives 100 ^ 2 = 10000. The result's text must
            ' have at least ten characters, or the Substring below throws.
            OutCode = (Val(dummystring) / 72) ^ 2
            dummystring = OutCode.ToString
            dummystring = dummystring.Substring(0, 10)

            ' The two values are compared as the first ten characters of their text, as
            ' Double.ToString formats them.
            If dummystring = Acode.ToString.Substring(0, 10) Then

                MsgBox("Activation successful.")
                AuthorizationConfirmed = True
            Else

                AuthorizationConfirmed = False

                MsgBox("Activation not successful.")
                ' File number 11 receives the address, the derived code, both forms of the name
                ' and the truncated typed code.
                FileOpen(11, DataStoreRoot & "\Activation Error.csv", OpenMode.Output)
                WriteLine(11, "Activation Error")
                WriteLine(11, "Mac Address =" & macAddress)
                WriteLine(11, "Activation Code =" & Acode.ToString)
                WriteLine(11, "User Name =" & Name)
                WriteLine(11, "User Name2 =" & str)

                WriteLine(11, "Activation Substring =000X1-Y2.3213" & dummystring & "X5-Y3")

                FileClose(11)
                Exit Sub
            End If

            ' Seeds Rnd from the system timer, so the filler differs on each activation.
            Randomize()

            ' The layout is 1112 Short filler values, then ten groups of an Integer character code
            ' followed by two Short noise values, then an Integer name length, one Integer per
            ' name character, and finally 2312 Short filler values. Authorized reads back exactly
            ' this order and these types.
            FileOpen(11, DataStoreRoot & "\Licence.bin", OpenMode.Binary)
            For i As Short = 0 To 1111
                ' CShort rounds Rnd's result between 0 and 1, so each filler value is 0 or 1.
                fillerValue = CShort(Rnd())
                FilePut(11, fillerValue)
            Next

            For i As Short = 0 To 9
                Dim charValue As Integer
                ' Asc returns an Integer, so each code character takes four bytes in the file.
                FilePut(11, Asc(dummystring.Substring(i, 1)))
                charValue = Asc(dummystring.Substring(i, 1))
                Debug.Print(charValue.ToString)
                noiseValue = CShort(Rnd() * 32000)
                FilePut(11, noiseValue)
                noiseValue2 = CShort(Rnd() * 13300)
                FilePut(11, noiseValue2)

            Next

            Dim NameLen As Integer
            NameLen = Name.Length
            FilePut(11, NameLen)

            For i As Short = 0 To Name.Length - 1
                ' The stored value is the shifted character plus 3. Authorized subtracts the 3
                ' again.
                FilePut(11, Asc(str.Substring(i, 1)) + 3)
            Next

            For i As Short = 0 To 2311
                noiseValue = CShort(Rnd())
                FilePut(11, noiseValue)
            Next
        Catch
            MsgBox("Error in activation = " & ErrorToString)
            AuthorizationConfirmed = False

            MsgBox("Activation not successful.")
            WriteDBugFile("Error in activation = " & ErrorToString, False)

            AuthorizationConfirmed = False
            Return

        End Try


        ' Closes the licence file after a successful write.
        FileClose(11)


    End Sub

#End Region

#Region "Authorisation Routines"

	''' <summary>
	''' Shows a code derived from the MacAddress of the first IP-enabled adapter that WMI returns,
	''' with colons removed. Val reads only leading decimal digits, so address text that begins with
	''' a letter yields 0.
	''' </summary>
	Public Sub cpuInfo()

		Try
			Dim macAddress As String = ""

			Dim queryString As String = "SELECT * FROM Win32_NetworkAdapterConfiguration WHERE IPEnabled = True"
			Dim searchProcedure As ManagementObjectSearcher = New ManagementObjectSearcher(queryString)
			Dim myReturnValue As ManagementObjectCollection = searchProcedure.Get()
			For Each share As ManagementObject In myReturnValue
				'Get the SerialNumber
				macAddress = share("MacAddress").ToString.Replace(":", "")
				Exit For
			Next share


			WriteDBugFile("Mac Address = " & macAddress, False)


			Dim Acode As Double
			Acode = (Val(macAddress) / 3.14159) ^ (3.5)

			MsgBox(Acode.ToString)

		Catch ex As Exception

			WriteDBugFile("Error in cpu info = " & ErrorToString, False)
		End Try

		Exit Sub

	End Sub

	''' <summary>
	''' Returns whether the program may run. Every interface is logged to InterfaceProperties.txt,
	''' and the code is derived with the same formula as in ActivateLifeTest. A zero code selects a
	''' 30-day trial kept in MRUL.bin. Otherwise Licence.bin must exist and hold a matching code.
	''' Any error shows the code and returns False.
	''' </summary>
	Function Authorized(ByVal Startup As Boolean) As Boolean

		Dim expirydate As Integer
		Dim Username, UserName2 As String

		Dim dummystr As String

		Dim Acode As Double
        Dim CurrentID As Integer
        Dim NameLen As Integer
        Dim skipValue As Short
        Dim noiseValue, noiseValue2 As Short

        Try


            Dim macAddress As String = ""
			Dim OutMac As String

			Dim queryString As String = "SELECT * FROM Win32_NetworkAdapterConfiguration WHERE IPEnabled = True"


			Dim searchProcedure As ManagementObjectSearcher = New ManagementObjectSearcher(queryString)
			Dim myReturnValue As ManagementObjectCollection = searchProcedure.Get()

			For Each share As ManagementObject In myReturnValue
				'Get the SerialNumber
				macAddress = share("MacAddress").ToString.Replace(":", "")
				Exit For
			Next share

			Dim properties As IPInterfaceProperties



			Dim ipProperties As IPGlobalProperties

			Dim nic As NetworkInterface

			FileOpen(6, DataStoreRoot & "\InterfaceProperties.txt", OpenMode.Output, OpenAccess.Write)

			Dim n As String
			ipProperties = IPGlobalProperties.GetIPGlobalProperties()
			Dim nics As NetworkInterface() = NetworkInterface.GetAllNetworkInterfaces()
            Console.WriteLine("Interface information for {0}.{1}     ", _
				ipProperties.HostName, ipProperties.DomainName)

            ' There is no Exit For, so macAddress ends as the last Ethernet interface's address
            ' and replaces the WMI value. ActivateLifeTest takes the first one instead.
            For Each nic In nics

                properties = nic.GetIPProperties()
                WriteLine(6, nic.Description)
                WriteLine(6, "".PadLeft(nic.Description.Length, "="c))
                WriteLine(6, "  Interface type .......................... :", nic.NetworkInterfaceType)
                If nic.NetworkInterfaceType = NetworkInterfaceType.Ethernet Then
                    macAddress = nic.GetPhysicalAddress().ToString()
                End If
                n = nic.ToString
                WriteLine(6, "  Physical Address ........................ :", nic.GetPhysicalAddress().ToString())
                WriteLine(6, "  Is receive only.......................... :", nic.IsReceiveOnly)

                WriteLine(6, "  Multicast................................ :", nic.SupportsMulticast)

            Next

            FileClose(6)


            WriteDBugFile("Mac Address (Authorized sub) = " & macAddress, False)

            ' This uses the same hex parse and formula as ActivateLifeTest, so the ten-character
            ' comparison below matches only when both pick the same address.
            Dim value As Long = Long.Parse(macAddress, System.Globalization.NumberStyles.AllowHexSpecifier)
            Acode = (value / 3.14159) ^ (0.3)

            WriteDebugInfo = True
            WriteDBugFile("Activation Code (Authorized sub) = " & Acode.ToString, False)


			' Acode is 0 only when the parsed address is 0.
			If Acode = 0 Then
                WriteDBugFile("Activation Code = 0" & Acode.ToString, False)
                If My.Computer.FileSystem.FileExists(DataStoreRoot & "\settings\MRUL.bin") Then
                    FileOpen(1, DataStoreRoot & "\settings\MRUL.bin", OpenMode.Random)

                    FileGet(1, expirydate, 1)
                    ' The day number is Year × 365 plus DayOfYear. A stored value of 1000 expires
                    ' once today's number reaches 1031.
                    If (Today.Date.Year * 365) + Today.Date.DayOfYear > expirydate + 30 Then
                        MsgBox("License Expired")
                        Authorized = False
                        Exit Function
                    End If
                    ' Record 1 is written back with its value unchanged.
                    FilePut(1, expirydate, 1)

                    FileClose(1)

                Else
                    FileOpen(1, DataStoreRoot & "\settings\MRUL.bin", OpenMode.Random)

                    ' On the first run, today's day number is stored as the start of the trial.
                    FilePut(1, ((Today.Date.Year * 365) + Today.Date.DayOfYear), 1)

                    FileClose(1)
                End If

                Authorized = True

			Else
                ' Without a licence file, the derived code is shown for activation and the result
                ' is False.
                If Not My.Computer.FileSystem.FileExists(DataStoreRoot & "\Licence.bin") Then
                    WriteDBugFile("No License file exists = " & Acode.ToString, False)
                    frmMyOKBox.txtcode.Text = Acode
                    ActCodeString = Acode
                    frmNeedActivation.ShowDialog()
                    frmMyOKBox.Label1.Text = " Send the string below licensing@northwind-instruments.example) to get an activation code. (Exit form to continue.)"

                    Authorized = False
                Else
                    dummystr = ""
                    Username = ""


                    FileOpen(11, DataStoreRoot & "\Licence.bin", OpenMode.Binary)
                    ' Skips the 1112 filler Shorts, then reads the ten code characters and
                    ' discards each pair of noise Shorts, in the order ActivateLifeTest wrote
                    ' them.
                    For i As Short = 0 To 1111
                        FileGet(11, skipValue)
                    Next

                    For i As Short = 0 To 9
                        FileGet(11, CurrentID)
                        dummystr = dummystr & Chr(CurrentID)
                        FileGet(11, noiseValue)
                        FileGet(11, noiseValue2)

                    Next

                    ' NameLen sets how many Integers are read, and the name is rebuilt by taking 3
                    ' off each.
                    FileGet(11, NameLen)
                    For i As Short = 0 To NameLen - 1
                        FileGet(11, CurrentID)
                        Username = Username & Chr(CurrentID - 3)
                    Next
                    FileClose(11)

                    ' Passes when the first ten characters of the stored code equal those of this
                    ' machine's code. Otherwise activation is requested again.
                    If (dummystr.Substring(0, 10) = Acode.ToString.Substring(0, 10)) Then
                        MsgBox("Northwind Instruments LCMS.  Licenced to " & Username)
                        WriteDBugFile("License OK = " & Username, False)

                        Authorized = True

                    Else
                        frmMyOKBox.txtcode.Text = Acode
                        frmMyOKBox.Label1.Text = " Send the string below licensing@northwind-instruments.example) to get an activation code. (Exit form to continue.)"


						WriteDBugFile("Activation Code = " & Acode.ToString, False)
                        ActCodeString = Acode
                        frmNeedActivation.ShowDialog()


                        Authorized = False


                    End If
                End If
            End If

        Catch
            ' Any failure, including an address that cannot be parsed or code text that is too
            ' short, shows the derived code and returns False.
            WriteDBugFile("Authorized Error = " & ErrorToString, False)
            Debug.Print(ErrorToString)

            frmMyOKBox.txtcode.Text = Acode
            frmMyOKBox.Label1.Text = " Send the string below licensing@northwind-instruments.example) to get an activation code. (Exit form to continue.)"
            frmMyOKBox.txtcode.Visible = True
            frmMyOKBox.ShowDialog()
            frmMyOKBox.BringToFront()
            Authorized = False
            FileClose(11)
            Exit Function
        End Try

    End Function

#End Region

End Class

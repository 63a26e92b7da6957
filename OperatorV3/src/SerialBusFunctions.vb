' Talks to DMC controllers over a serial port using single-character text commands. Each public
' routine builds its own SerialBus at 8 data bits, no parity, one stop bit and no handshake, opens
' it, sends commands separated by short sleeps, and closes it in a Finally block, so no port stays
' open between calls. Most routines first send ESC to leave whatever the device is running. They
' then poll ReadExisting in a loop that calls Application.DoEvents and scans the accumulated text
' for marker strings until a deadline built from the COMMUNICATIONTIMEOUT parameter passes,
' several of them resending the whole sequence up to COMMUNICATIONRETRIES times. The rate that
' AutomaticBaudrateDetection reports through refBaudrate is the kind of value the other routines
' take as valBaudrate, and the type codes 2 and 14 returned by GetDMCType are the values
' SwitchToDMC expects.
Imports System.IO.Ports


Module SerialBusFunctions

    ''' <summary>
    ''' Increase the baudrate of DMC02 Devices
    ''' </summary>
    Public Function IncreaseDMC02Baudrate(valPort As String, ByRef refBaudrate As Integer) As Boolean

        ' -------------------------------
        ' set default return value
        ' -------------------------------
        IncreaseDMC02Baudrate = False

        ' -------------------------------
        ' create SerialBus
        ' -------------------------------
        Dim ser As New SerialBus(Nothing, valPort, refBaudrate, 8, Parity.None, StopBits.One, Handshake.None)

        ' Returns True when the device already runs at the firmware rate, or when it acknowledges
        ' the switch with ":OK"; in that case refBaudrate holds the new rate. Returns False on
        ' ":illegal", on "wrong baud", on timeout, or on any exception, because the empty Catch
        ' leaves the function value at its initial False. The port opens at the caller's
        ' refBaudrate because the menu can only be reached at the rate the device is listening on.
        Dim strInData As String = ""

        ' -------------------------------
        ' try to increase baudrate
        ' -------------------------------
        Try

            ' -------------------------------
            ' open ser-port
            ' -------------------------------
            ser.Open()

            ' -------------------------------
            ' Terminate program
            ' -------------------------------
            Threading.Thread.Sleep(100)
            ' Dropping buffered input before sending ESC keeps stale bytes from an earlier session
            ' out of strInData, where they could otherwise match a marker string.
            ser.DiscardInBuffer()
            ser.Write(Chr(27))
            Threading.Thread.Sleep(100)

            ' -------------------------------
            ' Launch baudrate menu
            ' -------------------------------
            ser.Write("b")
            Threading.Thread.Sleep(100)

            ' -------------------------------
            ' get firmware baudrate
            ' -------------------------------
            Dim intFWBaudrate = CInt(PropertyLib.GetParameter("COMMUNICATIONSPEEDFIRMWAREDMC02"))

            ' -------------------------------
            ' Write new baudrate
            ' -------------------------------
            If refBaudrate = intFWBaudrate Then Return True
            ' The configured firmware rate picks the menu digit: 57600 sends "3", 38400 "2", 19200
            ' "1" and 9600 "0". Any other value sends nothing, so the loop can only end on an
            ' error text or on the timeout, returning False. The early Return above happens after
            ' "b" was already sent, so the device is left in the baud rate menu when the port
            ' closes.
            Select Case intFWBaudrate
                Case 57600
                    ser.Write("3")
                Case 38400
                    ser.Write("2")
                Case 19200
                    ser.Write("1")
                Case 9600
                    ser.Write("0")
            End Select

            ' -------------------------------
            ' get communication timout
            ' -------------------------------
            Dim intTimeout As Integer = CInt(PropertyLib.GetParameter("COMMUNICATIONTIMEOUT"))

            ' -------------------------------
            ' now observe if answer of the device contains ":OK"
            ' -------------------------------
            Dim datTimeout As Date = Now.AddMilliseconds(intTimeout)
            ' The loop body runs at least once, even with a zero timeout. Application.DoEvents
            ' lets the UI process messages while polling, so event handlers can run in the middle
            ' of this call.
            Do

                ' -------------------------------
                ' stay responsive
                ' -------------------------------
                Application.DoEvents()

                ' -------------------------------
                ' receive data
                ' -------------------------------
                strInData += ser.ReadExisting()
                If strInData.Contains(":OK") Then
                    ' refBaudrate is only updated on acknowledgement, so after any failure the
                    ' caller keeps the old rate.
                    refBaudrate = intFWBaudrate
                    Return True
                End If

                ' -------------------------------
                ' check for command syntax error
                ' -------------------------------
                If strInData.Contains(":illegal") Or strInData.Contains("wrong baud") Then
                    ' An error reply ends the call at once with False instead of waiting out the
                    ' timeout.
                    Return False
                End If
            Loop While Now <= datTimeout

            ' -------------------------------
            ' timout reached
            ' -------------------------------
            Return False

        Catch
        Finally

            ' -------------------------------
            ' close port
            ' -------------------------------
            ser.Close()

        End Try
    End Function

    ''' <summary>
    ''' Automatic baudrate detection
    ''' </summary>
    Public Function AutomaticBaudrateDetection(valPort As String, ByRef refBaudrate As Integer, ByRef refDMC02 As Boolean) As Boolean

        ' -------------------------------
        ' set default return value
        ' -------------------------------
        AutomaticBaudrateDetection = False

        ' -------------------------------
        ' set baudrate sequence
        ' -------------------------------
        Dim arrintBaudrate() As Integer = {115200, 57600, 38400, 19200, 9600}
        ' The index starts at the last entry, 9600, and counts down. After the first window at the
        ' caller's rate, the rates tried are 9600, 19200, 38400, 57600 and 115200 in that order,
        ' giving up to six listening windows before the function gives up.
        Dim intBaudrateIndex As Integer = arrintBaudrate.Length - 1

        ' -------------------------------
        ' create SerialBus
        ' -------------------------------
        Dim strInData As String = ""
        ' The port first opens at the caller's refBaudrate, so a correct guess is confirmed in the
        ' first window without changing the rate.
        Dim ser As New SerialBus(Nothing, valPort, refBaudrate, 8, Parity.None, StopBits.One, Handshake.None)

        ' -------------------------------
        ' try to detect correct baudrate
        ' -------------------------------
        Try

            ' -------------------------------
            ' open ser-port
            ' -------------------------------
            ser.Open()

            ' -------------------------------
            ' Terminate program
            ' -------------------------------
            Threading.Thread.Sleep(100)
            ser.DiscardInBuffer()
            ser.Write(Chr(27))
            Threading.Thread.Sleep(100)

            ' -------------------------------
            ' send version
            ' -------------------------------
            ser.Write("v")
            Threading.Thread.Sleep(100)
            ' A carriage return follows "v" here; GetVersion sends "v" without one.
            ser.Write(vbCr)

            ' -------------------------------
            ' get communication timout
            ' -------------------------------
            Dim intTimeout As Integer = CInt(PropertyLib.GetParameter("COMMUNICATIONTIMEOUT"))

            ' -------------------------------
            ' now observe the answer of the device
            ' -------------------------------
            Dim datTimeout As Date = Now.AddMilliseconds(intTimeout)
            Do

                ' -------------------------------
                ' stay responsive
                ' -------------------------------
                Application.DoEvents()

                ' -------------------------------
                ' receive data
                ' -------------------------------
                strInData += ser.ReadExisting()
                ' Any of the four texts is taken as proof that the port rate matches the device,
                ' since readable text came back. Or evaluates every operand, which has no side
                ' effects here.
                If strInData.Contains("DMC-02") Or
                   strInData.Contains("MaticC DMC14") Or
                   strInData.Contains(":illegal") Or
                   strInData.Contains("Available commands:") Then

                    ' -------------------------------
                    ' set output values and leave
                    ' -------------------------------
                    refBaudrate = ser.BaudRate
                    ' The device is flagged as DMC02 when the reply contains "DMC-02" or
                    ' ":illegal". A reply with only "MaticC DMC14" or "Available commands:" leaves
                    ' refDMC02 False. refBaudrate takes the rate that produced the answer, which
                    ' may differ from the value passed in.
                    refDMC02 = strInData.Contains("DMC-02") Or strInData.Contains(":illegal")
                    AutomaticBaudrateDetection = True
                    Exit Do
                End If

                ' -------------------------------
                ' change baudrate or leave function
                ' if baudrate was already set to max.
                ' -------------------------------
                If Now > datTimeout Then
                    ' Example with the caller passing 19200 and no device answering: the first
                    ' deadline expires with the index at 4, so the port switches to 9600. Index 3
                    ' then gives 19200, 2 gives 38400, 1 gives 57600 and 0 gives 115200. When the
                    ' index reaches -1, the function ends with False and refBaudrate unchanged.
                    If intBaudrateIndex >= 0 Then
                        ser.BaudRate = arrintBaudrate(intBaudrateIndex)
                        intBaudrateIndex -= 1
                    Else
                        AutomaticBaudrateDetection = False
                        Exit Do
                    End If
                    ' After the rate changes on the open port, the ESC, "v", CR sequence is
                    ' repeated. strInData and the deadline are reset, so text garbled at the
                    ' previous rate cannot match and each rate gets a full timeout window.
                    ser.DiscardInBuffer()
                    ser.Write(Chr(27))
                    Threading.Thread.Sleep(100)
                    ser.Write("v")
                    Threading.Thread.Sleep(100)
                    ser.Write(vbCr)
                    strInData = ""
                    datTimeout = Now.AddMilliseconds(intTimeout)
                End If
            Loop

            ' -------------------------------
            ' switch to command
            ' -------------------------------
            ser.Write(Chr(27))

        Catch
            ' An exception, such as a failed Open or a failed CInt on the timeout parameter,
            ' reports False. If it came from the final ESC write after a match, refBaudrate and
            ' refDMC02 keep the values just set.
            AutomaticBaudrateDetection = False

        Finally

            ' -------------------------------
            ' close port
            ' -------------------------------
            ser.Close()

        End Try
    End Function

    ''' <summary>
    ''' Switch terminal program back to DMC
    ''' </summary>
    Public Sub SwitchToDMC(valPort As String, valBaudrate As Integer, valDMCType As Integer)

        ' -------------------------------
        ' create SerialBus
        ' -------------------------------
        Dim ser As New SerialBus(Nothing, valPort, valBaudrate, 8, Parity.None, StopBits.One, Handshake.None)

        ' valDMCType uses the codes returned by GetDMCType: 2 sends ESC, "D", CR, while 14 sends
        ' three ESC characters 100 ms apart. Any other value only opens the port, waits and closes
        ' it. No answer is read and every exception is swallowed, so the caller gets no indication
        ' of success.
        Try

            ' -------------------------------
            ' open ser-port
            ' -------------------------------
            ser.Open()

            ' -------------------------------
            ' switch of DMC02 automatically
            ' -------------------------------
            If valDMCType = 2 Then

                ' -------------------------------
                ' Terminate program
                ' -------------------------------
                ser.Write(Chr(27))
                Threading.Thread.Sleep(100)

                ' -------------------------------
                ' D command
                ' -------------------------------
                ser.Write("D")
                Threading.Thread.Sleep(100)

                ' -------------------------------
                ' force enable of serial port
                ' -------------------------------
                ser.Write(vbCr)
            End If

            ' -------------------------------
            ' switch of DMC14
            ' -------------------------------
            If valDMCType = 14 Then
                ser.Write(Chr(27))
                Threading.Thread.Sleep(100)
                ser.Write(Chr(27))
                Threading.Thread.Sleep(100)
                ser.Write(Chr(27))
            End If

            ' -------------------------------
            ' wait some time
            ' -------------------------------
            Threading.Thread.Sleep(100)

        Catch

        Finally

            ' -------------------------------
            ' close port
            ' -------------------------------
            ser.Close()

        End Try
    End Sub

    ''' <summary>
    ''' Set DMC02 to BootMode
    ''' </summary>
    Public Sub SwitchToBootmode(valPort As String, valBaudrate As Integer)

        ' -------------------------------
        ' create SerialBus
        ' -------------------------------
        Dim ser As New SerialBus(Nothing, valPort, valBaudrate, 8, Parity.None, StopBits.One, Handshake.None)

        ' Sends ESC, then "B", then "y" after a 300 ms pause, and holds the port open for another
        ' second before closing. Nothing is read back and exceptions are swallowed, so success
        ' cannot be seen here. valBaudrate must be the rate the device currently listens on.
        Try

            ' -------------------------------
            ' open ser-port
            ' -------------------------------
            ser.Open()

            ' -------------------------------
            ' switch to bootmode
            ' -------------------------------
            ser.Write(Chr(27))
            Threading.Thread.Sleep(100)
            ser.Write("B")
            Threading.Thread.Sleep(300)
            ser.Write("y")

            ' -------------------------------
            ' wait for finish of update
            ' -------------------------------
            Threading.Thread.Sleep(1000)

        Catch

        Finally

            ' -------------------------------
            ' close port
            ' -------------------------------
            ser.Close()

        End Try
    End Sub

    ''' <summary>
    ''' This function detects the currently used DMC Type
    ''' </summary>
    ''' <returns>-1 = Not recognized, 2=DMC02, 14=DMC14</returns>
    Public Function GetDMCType(valPort As String, valBaudrate As Integer, Optional ByRef refFWVersion As String = Nothing) As Integer

        ' -------------------------------
        ' set default return var
        ' -------------------------------
        Dim strInData As String = ""
        ' refFWVersion doubles as a request flag. Omitting it, or passing a variable set to
        ' Nothing, asks for the type only and leaves it Nothing. Any other value asks for the
        ' version and starts it at "?", so every failure path leaves that marker.
        If refFWVersion IsNot Nothing Then refFWVersion = "?"

        ' -------------------------------
        ' create SerialBus
        ' -------------------------------
        Dim ser As New SerialBus(Nothing, valPort, valBaudrate, 8, Parity.None, StopBits.One, Handshake.None)

        Try

            ' -------------------------------
            ' open ser-port
            ' -------------------------------
            ser.Open()

            ' -------------------------------
            ' Terminate program
            ' -------------------------------
            Threading.Thread.Sleep(100)
            ser.DiscardInBuffer()
            ser.Write(Chr(27))
            Threading.Thread.Sleep(100)

            ' -------------------------------
            ' send version
            ' -------------------------------
            ser.Write("v")
            Threading.Thread.Sleep(100)
            ser.Write(vbCr)

            ' -------------------------------
            ' get communication timout
            ' -------------------------------
            Dim intTimeout As Integer = CInt(PropertyLib.GetParameter("COMMUNICATIONTIMEOUT"))
            ' Unlike AutomaticBaudrateDetection, the rate never changes here. A timeout resends
            ' ESC, "v", CR up to COMMUNICATIONRETRIES times, so the longest wait is about (retries
            ' + 1) times the timeout, plus 300 ms of sleeps per resend.
            Dim intRertries As Integer = CInt(PropertyLib.GetParameter("COMMUNICATIONRETRIES"))

            ' -------------------------------
            ' now observe the answer of the device
            ' -------------------------------
            Dim datTimeout As Date = Now.AddMilliseconds(intTimeout)
            Do

                ' -------------------------------
                ' stay responsive
                ' -------------------------------
                Application.DoEvents()

                ' -------------------------------
                ' receive data
                ' -------------------------------
                strInData += ser.ReadExisting()
                If strInData.Contains("DMC-02") Or
                    strInData.Contains(":illegal") Then

                    ' -------------------------------
                    ' set output values and leave
                    ' -------------------------------
                    Dim intTempRetVal As Integer = 2
                    If refFWVersion Is Nothing Then Return intTempRetVal
                    ' When the version is wanted and "DMC-02" has arrived but no ESC follows it
                    ' yet, the loop goes round again to collect more text. Continue Do also skips
                    ' the retry check below, which only happens before the deadline. Once the
                    ' deadline passes, the parse below runs with whatever text has arrived.
                    If strInData.Contains("DMC-02") AndAlso strInData.IndexOf(Chr(27), strInData.IndexOf("DMC-02")) < 0 AndAlso Now <= datTimeout Then Continue Do
                    Try
                        ' With only ":illegal" matched, IndexOf("DMC-02") is -1 and Remove throws,
                        ' so the Catch reports version "?" with type 2. Example: "xyDMC-02 abc"
                        ' followed by ESC yields "DMC-02 abc".
                        strInData = strInData.Remove(0, strInData.IndexOf("DMC-02"))
                        ' The version text runs from "DMC-02" up to the next ESC character. If no
                        ' ESC arrives before the timeout, the parse fails and "?" is returned while
                        ' the type stays 2.
                        refFWVersion = strInData.Substring(0, strInData.IndexOf(Chr(27)))
                        Return intTempRetVal
                    Catch
                        refFWVersion = "?"
                        Return intTempRetVal
                    End Try
                End If

                ' This check only runs when the DMC02 markers are absent, so a reply containing
                ' both families' texts is reported as 2.
                If strInData.Contains("MaticC DMC14") Or
                    strInData.Contains("Available commands:") Then

                    ' -------------------------------
                    ' set output values and leave
                    ' -------------------------------
                    Dim intTempRetVal As Integer = 14
                    If refFWVersion Is Nothing Then Return intTempRetVal
                    Try

                        ' -------------------------------
                        ' need to wait some time as this line is
                        ' at the end of an extensive documentation
                        ' -------------------------------
                        Threading.Thread.Sleep(300)
                        strInData += ser.ReadExisting()

                        ' The version is the text from "MaticC DMC14 FW Version" up to the next
                        ' carriage return. If only "Available commands:" matched, or no CR has
                        ' arrived yet, Remove or Substring throws, and the version becomes "?"
                        ' while the type stays 14.
                        strInData = strInData.Remove(0, strInData.IndexOf("MaticC DMC14 FW Version"))
                        refFWVersion = strInData.Substring(0, strInData.IndexOf(Chr(13)))
                        Return intTempRetVal
                    Catch
                        refFWVersion = "?"
                        Return intTempRetVal
                    End Try
                End If

                ' -------------------------------
                ' leave function if not success
                ' -------------------------------
                If Now > datTimeout Then
                    ' strInData is not cleared on a retry, so text from earlier windows stays and
                    ' can still complete a match together with later text.
                    If intRertries > 0 Then
                        intRertries -= 1
                        Threading.Thread.Sleep(100)
                        ser.DiscardInBuffer()
                        ser.Write(Chr(27))
                        Threading.Thread.Sleep(100)
                        ser.Write("v")
                        Threading.Thread.Sleep(100)
                        ser.Write(vbCr)
                        datTimeout = Now.AddMilliseconds(intTimeout)
                    Else
                        Exit Do
                    End If
                End If
            Loop

            ' -------------------------------
            ' not recognized
            ' -------------------------------
            Return -1

        Catch
            ' -------------------------------
            ' not recognized
            ' -------------------------------
            Return -1
        Finally

            ' -------------------------------
            ' close port
            ' -------------------------------
            ser.Close()

        End Try
    End Function

    ''' <summary>
    ''' Clear DMC Final Position
    ''' </summary>
    Public Function ClearFinalPosition(valPort As String, valBaudrate As Integer) As Boolean

        ' -------------------------------
        ' set default return var
        ' -------------------------------
        Dim strInData As String = ""

        ' -------------------------------
        ' create SerialBus
        ' -------------------------------
        Dim ser As New SerialBus(Nothing, valPort, valBaudrate, 8, Parity.None, StopBits.One, Handshake.None)

        ' Sends ESC, then "Z", then "y", with 200 ms gaps instead of the 100 ms used elsewhere,
        ' and waits for "OK". Returns True on "OK", and False after the timeout and all retries or
        ' on any exception.
        Try

            ' -------------------------------
            ' open ser-port
            ' -------------------------------
            ser.Open()

            ' -------------------------------
            ' Terminate program
            ' -------------------------------
            Threading.Thread.Sleep(200)
            ser.DiscardInBuffer()
            ser.Write(Chr(27))
            Threading.Thread.Sleep(200)
            ser.Write("Z")
            Threading.Thread.Sleep(200)
            ser.Write("y")

            ' -------------------------------
            ' get communication timout
            ' -------------------------------
            Dim intTimeout As Integer = CInt(PropertyLib.GetParameter("COMMUNICATIONTIMEOUT"))
            Dim intRetries As Integer = CInt(PropertyLib.GetParameter("COMMUNICATIONRETRIES"))

            ' -------------------------------
            ' now observe if answer of the device contains "OK"
            ' -------------------------------
            Dim datTimeout As Date = Now.AddMilliseconds(intTimeout)
            Do

                ' -------------------------------
                ' stay responsive
                ' -------------------------------
                Application.DoEvents()

                ' -------------------------------
                ' receive data
                ' -------------------------------
                strInData += ser.ReadExisting()
                ' "OK" is matched anywhere in the accumulated text, so ":OK" also counts.
                ' strInData is kept across retries, so an "OK" that arrives late from an earlier
                ' attempt still ends the call with True.
                If strInData.Contains("OK") Then
                    Return True
                End If

                ' -------------------------------
                ' retry
                ' -------------------------------
                If Now > datTimeout Then
                    If intRetries > 0 Then
                        intRetries -= 1
                        Threading.Thread.Sleep(200)
                        ser.DiscardInBuffer()
                        ser.Write(Chr(27))
                        Threading.Thread.Sleep(200)
                        ser.Write("Z")
                        Threading.Thread.Sleep(200)
                        ser.Write("y")
                        datTimeout = Now.AddMilliseconds(intTimeout)
                    Else
                        Exit Do
                    End If
                End If
            Loop

            ' -------------------------------
            ' command failed
            ' -------------------------------
            Return False

        Catch

            ' -------------------------------
            ' command failed
            ' -------------------------------
            Return False

        Finally

            ' -------------------------------
            ' close port
            ' -------------------------------
            ser.Close()

        End Try
    End Function

    ''' <summary>
    ''' Verify if given ComPort is present
    ''' </summary>
    Public Function ComPortExists(ByVal sPortName As String) As Boolean
        ' Array.IndexOf uses the string's default equality, so the name must match an entry from
        ' SerialPort.GetPortNames exactly, including case.
        Return System.Array.IndexOf(System.IO.Ports.SerialPort.GetPortNames, sPortName) >= 0
    End Function

    ''' <summary>
    ''' Read configuration of DMC
    ''' </summary>
    Public Function GetOutputConfigAndStartupBridging(valPort As String, valBaudrate As Integer,
                                                      ByRef refConfigurationID As Integer, ByRef refStartupBriding As Integer,
                                                      ByRef refAINGain As Integer, ByRef refAINOffs As Integer) As Boolean

        ' -------------------------------
        ' create SerialBus
        ' -------------------------------
        Dim ser As New SerialBus(Nothing, valPort, valBaudrate, 8, Parity.None, StopBits.One, Handshake.None)
        ' The function value starts False and only the Return True inside the loop changes it, so
        ' exhausted retries and exceptions both end with False.
        GetOutputConfigAndStartupBridging = False

        ' -------------------------------
        ' set default output values
        ' -------------------------------
        refConfigurationID = -1
        ' -1 marks config and bridging as not yet read. The loop parses each one only while it is
        ' still negative, so the first value found is kept. Gain and offset start at 0, which is
        ' also what a parse failure writes.
        refStartupBriding = -1
        refAINGain = 0
        refAINOffs = 0

        Try

            ' -------------------------------
            ' open ser-port
            ' -------------------------------
            ser.Open()

            ' -------------------------------
            ' Terminate program
            ' -------------------------------
            Threading.Thread.Sleep(100)
            ser.DiscardInBuffer()
            ser.Write(Chr(27))
            Threading.Thread.Sleep(100)
            ' ESC, "F", "R" is the read request. The reply is scanned for the tags "Conf:",
            ' "Bridge:", "AINC_GAIN:" and "AINC_OFFS:", which may arrive over several ReadExisting
            ' calls.
            ser.Write("F")
            Threading.Thread.Sleep(100)
            ser.Write("R")
            Threading.Thread.Sleep(100)

            ' -------------------------------
            ' get communication timout
            ' -------------------------------
            Dim intTimeout As Integer = CInt(PropertyLib.GetParameter("COMMUNICATIONTIMEOUT"))
            Dim intRertries As Integer = CInt(PropertyLib.GetParameter("COMMUNICATIONRETRIES"))

            ' -------------------------------
            ' now observe the answer of the device
            ' -------------------------------
            Dim datTimeout As Date = Now.AddMilliseconds(intTimeout)
            Dim strInData As String = ""
            Dim intTempIndex As Integer
            Do

                ' -------------------------------
                ' stay responsive
                ' -------------------------------
                Application.DoEvents()

                ' -------------------------------
                ' receive data
                ' -------------------------------
                strInData += ser.ReadExisting()

                ' -------------------------------
                ' search for Configuration ID
                ' -------------------------------
                intTempIndex = strInData.IndexOf("Conf:")
                If intTempIndex >= 0 And refConfigurationID < 0 Then
                    Try
                        Dim strTempResult As String = strInData.Replace("Conf:", "")
                        ' Replace removes every "Conf:", so the text after the tag moves down to
                        ' the tag's old index, and +1 skips one more character. Example: in "ab
                        ' Conf: 3" the tag is at index 3; after Replace the text reads "ab  3",
                        ' and Substring(4, 1) is "3". If that character hasn't arrived, Substring
                        ' throws and the value stays -1 for the next pass. A non-digit makes CInt
                        ' throw the same way.
                        strTempResult = strTempResult.Substring(intTempIndex + 1, 1)
                        refConfigurationID = CInt(strTempResult)
                    Catch
                        refConfigurationID = -1
                    End Try
                End If

                ' -------------------------------
                ' search for Startup Bridging
                ' -------------------------------
                intTempIndex = strInData.IndexOf("Bridge:")
                If intTempIndex >= 0 And refStartupBriding < 0 Then
                    Try
                        Dim strTempResult As String = strInData.Replace("Bridge:", "")
                        ' Same scheme as the configuration ID: one character, taken one position
                        ' after where "Bridge:" began once the tag is removed.
                        strTempResult = strTempResult.Substring(intTempIndex + 1, 1)
                        refStartupBriding = CInt(strTempResult)
                    Catch
                        refStartupBriding = -1
                    End Try
                End If

                ' -------------------------------
                ' search for AINC Computing Gain
                ' -------------------------------
                intTempIndex = strInData.IndexOf("AINC_GAIN:")
                If intTempIndex >= 0 Then
                    Try
                        Dim strTempResult As String = strInData.Replace("AINC_GAIN:", "")
                        ' Two characters are taken, so a signed single digit can be read. Example:
                        ' for "AINC_GAIN: -3" at index 0, Replace leaves " -3", and Substring(1,
                        ' 2) gives "-3", so refAINGain becomes -3. Gain and offset are re-parsed
                        ' on every pass, unlike config and bridging. They are not needed for the
                        ' True result, so they may still be 0 when the function returns.
                        strTempResult = strTempResult.Substring(intTempIndex + 1, 2)
                        refAINGain = CInt(strTempResult)
                    Catch
                        refAINGain = 0
                    End Try
                End If

                ' -------------------------------
                ' search for AINC Computing Offset
                ' -------------------------------
                intTempIndex = strInData.IndexOf("AINC_OFFS:")
                If intTempIndex >= 0 Then
                    Try
                        Dim strTempResult As String = strInData.Replace("AINC_OFFS:", "")
                        strTempResult = strTempResult.Substring(intTempIndex + 1, 2)
                        refAINOffs = CInt(strTempResult)
                    Catch
                        refAINOffs = 0
                    End Try
                End If

                ' -------------------------------
                ' leave if all data was present
                ' -------------------------------
                If refConfigurationID >= 0 And refConfigurationID <= 5 And refStartupBriding >= 0 And refStartupBriding <= 5 Then
                    Return True
                End If

                ' -------------------------------
                ' command failed
                ' -------------------------------
                If Now > datTimeout Then
                    If intRertries > 0 Then
                        ' Here strInData is cleared before resending, so each attempt is parsed on
                        ' its own text. Values parsed in earlier attempts are kept.
                        strInData = ""
                        intRertries -= 1
                        Threading.Thread.Sleep(100)
                        ser.DiscardInBuffer()
                        ser.Write(Chr(27))
                        Threading.Thread.Sleep(100)
                        ser.Write("F")
                        Threading.Thread.Sleep(100)
                        ser.Write("R")
                        datTimeout = Now.AddMilliseconds(intTimeout)
                    Else
                        Exit Do
                    End If
                End If
            Loop
        Catch
        Finally

            ' -------------------------------
            ' close port
            ' -------------------------------
            ser.Close()

        End Try
    End Function

    ''' <summary>
    ''' Write Configuration ID and Startup Bridging
    ''' </summary>
    Public Function SetOutputConfigAndStartupBridging(valPort As String, valBaudrate As Integer,
                                                      valConfigurationID As Integer, valStartupBriding As Integer) As Boolean

        ' -------------------------------
        ' create SerialBus
        ' -------------------------------
        Dim ser As New SerialBus(Nothing, valPort, valBaudrate, 8, Parity.None, StopBits.One, Handshake.None)
        ' Both values are checked against 0 to 5 before the port is opened, so out-of-range input
        ' returns False without any serial traffic. Each value is then sent as one digit after
        ' "F", followed by "y", and an "OK" reply gives True.
        SetOutputConfigAndStartupBridging = False

        ' -------------------------------
        ' leave function on invalid data
        ' -------------------------------
        If valConfigurationID < 0 Or valConfigurationID > 5 Then Return False
        If valStartupBriding < 0 Or valStartupBriding > 5 Then Return False

        Try

            ' -------------------------------
            ' open ser-port
            ' -------------------------------
            ser.Open()

            ' -------------------------------
            ' Terminate program
            ' -------------------------------
            Threading.Thread.Sleep(100)
            ser.DiscardInBuffer()
            ser.Write(Chr(27))
            Threading.Thread.Sleep(100)
            ser.Write("F")
            Threading.Thread.Sleep(100)
            ' CStr of a value already limited to 0 to 5 is always one character; for example, 3
            ' sends "3".
            ser.Write(CStr(valConfigurationID))
            Threading.Thread.Sleep(100)
            ser.Write(CStr(valStartupBriding))
            Threading.Thread.Sleep(100)

            ' -------------------------------
            ' write data to the device
            ' -------------------------------
            ser.Write("y")

            ' -------------------------------
            ' get communication timout
            ' -------------------------------
            Dim intTimeout As Integer = CInt(PropertyLib.GetParameter("COMMUNICATIONTIMEOUT"))
            Dim intRertries As Integer = CInt(PropertyLib.GetParameter("COMMUNICATIONRETRIES"))

            ' -------------------------------
            ' now observe if answer of the device contains "OK"
            ' -------------------------------
            Dim datTimeout As Date = Now.AddMilliseconds(intTimeout)
            Dim strInData As String = ""
            Do

                ' -------------------------------
                ' stay responsive
                ' -------------------------------
                Application.DoEvents()

                ' -------------------------------
                ' receive data
                ' -------------------------------
                strInData += ser.ReadExisting()

                ' -------------------------------
                ' OK received?
                ' -------------------------------
                If strInData.Contains("OK") Then
                    Return True
                End If

                ' -------------------------------
                ' command failed
                ' -------------------------------
                If Now > datTimeout Then
                    ' Each retry clears strInData and discards the input buffer before resending
                    ' the full sequence including "y". An "OK" from an earlier attempt that
                    ' arrives before this point is therefore dropped.
                    If intRertries > 0 Then
                        strInData = ""
                        intRertries -= 1
                        Threading.Thread.Sleep(100)
                        ser.DiscardInBuffer()
                        ser.Write(Chr(27))
                        Threading.Thread.Sleep(100)
                        ser.Write("F")
                        Threading.Thread.Sleep(100)
                        ser.Write(CStr(valConfigurationID))
                        Threading.Thread.Sleep(100)
                        ser.Write(CStr(valStartupBriding))
                        Threading.Thread.Sleep(100)
                        ser.Write("y")
                        datTimeout = Now.AddMilliseconds(intTimeout)
                    Else
                        Exit Do
                    End If
                End If
            Loop

        Catch

        Finally

            ' -------------------------------
            ' close port
            ' -------------------------------
            ser.Close()

        End Try
    End Function

    ''' <summary>
    ''' Write Offset and Gain
    ''' </summary>
    Public Function SetAINC(valPort As String, valBaudrate As Integer,
                            bOffset As Boolean, valValue As Integer) As Boolean

        ' -------------------------------
        ' create SerialBus
        ' -------------------------------
        Dim ser As New SerialBus(Nothing, valPort, valBaudrate, 8, Parity.None, StopBits.One, Handshake.None)
        ' valValue is limited to -9 to 9, so its magnitude is one digit, and the sign goes as a
        ' separate character chosen by bOffset. Offset uses "d" for negative values and "u"
        ' otherwise; gain uses "-" and "+". Example: offset -4 sends ESC, "F", "d", "4", "y",
        ' while gain 0 sends "+", "0". A value out of range returns False before the port is
        ' opened.
        SetAINC = False

        ' -------------------------------
        ' leave function on invalid data
        ' -------------------------------
        If valValue < -9 Or valValue > 9 Then Return False

        Try

            ' -------------------------------
            ' open ser-port
            ' -------------------------------
            ser.Open()

            ' -------------------------------
            ' Terminate program
            ' -------------------------------
            Threading.Thread.Sleep(100)
            ser.DiscardInBuffer()
            ser.Write(Chr(27))
            Threading.Thread.Sleep(100)
            ser.Write("F")
            Threading.Thread.Sleep(100)

            ' -------------------------------
            ' write data
            ' -------------------------------
            If bOffset Then
                If valValue < 0 Then
                    ser.Write("d")
                Else
                    ser.Write("u")
                End If
            Else
                If valValue < 0 Then
                    ser.Write("-")
                Else
                    ser.Write("+")
                End If
            End If

            Threading.Thread.Sleep(100)
            ser.Write(CStr(Math.Abs(valValue)))
            Threading.Thread.Sleep(100)

            ' -------------------------------
            ' write data to the device
            ' -------------------------------
            ser.Write("y")

            ' -------------------------------
            ' get communication timout
            ' -------------------------------
            Dim intTimeout As Integer = CInt(PropertyLib.GetParameter("COMMUNICATIONTIMEOUT"))
            Dim intRertries As Integer = CInt(PropertyLib.GetParameter("COMMUNICATIONRETRIES"))

            ' -------------------------------
            ' now observe if answer of the device contains "OK"
            ' -------------------------------
            Dim datTimeout As Date = Now.AddMilliseconds(intTimeout)
            Dim strInData As String = ""
            Do

                ' -------------------------------
                ' stay responsive
                ' -------------------------------
                Application.DoEvents()

                ' -------------------------------
                ' receive data
                ' -------------------------------
                strInData += ser.ReadExisting()

                ' -------------------------------
                ' OK received?
                ' -------------------------------
                If strInData.Contains("OK") Then
                    Return True
                End If

                ' -------------------------------
                ' command failed
                ' -------------------------------
                If Now > datTimeout Then
                    ' A retry repeats the same sign and digit choice as the first attempt.
                    ' strInData is cleared first, so only a reply to the new attempt counts.
                    If intRertries > 0 Then
                        strInData = ""
                        intRertries -= 1
                        Threading.Thread.Sleep(100)
                        ser.DiscardInBuffer()
                        ser.Write(Chr(27))
                        Threading.Thread.Sleep(100)
                        ser.Write("F")
                        Threading.Thread.Sleep(100)

                        ' -------------------------------
                        ' write data
                        ' -------------------------------
                        If bOffset Then
                            If valValue < 0 Then
                                ser.Write("d")
                            Else
                                ser.Write("u")
                            End If
                        Else
                            If valValue < 0 Then
                                ser.Write("-")
                            Else
                                ser.Write("+")
                            End If
                        End If

                        Threading.Thread.Sleep(100)
                        ser.Write(CStr(Math.Abs(valValue)))
                        Threading.Thread.Sleep(100)
                        ser.Write("y")
                        datTimeout = Now.AddMilliseconds(intTimeout)
                    Else
                        Exit Do
                    End If
                End If
            Loop

        Catch

        Finally

            ' -------------------------------
            ' close port
            ' -------------------------------
            ser.Close()

        End Try
    End Function

    ''' <summary>
    ''' Read Version
    ''' </summary>
    Public Function GetVersion(valPort As String, valBaudrate As Integer) As String

        ' -------------------------------
        ' create SerialBus
        ' -------------------------------
        Dim ser As New SerialBus(Nothing, valPort, valBaudrate, 8, Parity.None, StopBits.One, Handshake.None)

        ' Sends ESC and "v" and returns the 12 characters that follow the first "v:" in the reply.
        ' Returns "-//-" on timeout or on any exception. There are no retries, and elapsed time
        ' comes from TicksSince on an Environment.TickCount start value instead of from Date
        ' values.
        Try

            ' -------------------------------
            ' open ser-port
            ' -------------------------------
            ser.Open()

            ' -------------------------------
            ' Terminate program
            ' -------------------------------
            Threading.Thread.Sleep(100)
            ser.DiscardInBuffer()
            ser.Write(Chr(27))
            Threading.Thread.Sleep(100)
            ser.Write("v")

            ' -------------------------------
            ' get communication timout
            ' -------------------------------
            Dim strInData As String = ""
            Dim intTimestamp As Integer = Environment.TickCount
            Dim intTimeout As Integer = CInt(PropertyLib.GetParameter("COMMUNICATIONTIMEOUT"))

            ' -------------------------------
            ' now observe if answer of the device contains "v:"
            ' -------------------------------
            Do While TicksSince(intTimestamp) < intTimeout

                ' -------------------------------
                ' stay responsive
                ' -------------------------------
                Application.DoEvents()

                ' -------------------------------
                ' receive data
                ' -------------------------------
                strInData += ser.ReadExisting()
                Dim intIndxFoundVersion As Integer = strInData.IndexOf("v:")
                ' The first "v:" must sit after position 0 and be followed by at least 12
                ' characters. Example: with "v:" at index 2, the text must be at least 16
                ' characters long before Substring(4, 12) is returned; shorter text waits for more
                ' data. A "v:" at index 0 is never accepted, because IndexOf keeps finding that
                ' same first occurrence.
                If (intIndxFoundVersion > 0) And ((strInData.Length - (intIndxFoundVersion + 2)) >= 12) Then
                    Return strInData.Substring((intIndxFoundVersion + 2), 12)
                End If
            Loop

        Catch ex As Exception

        Finally

            ' -------------------------------
            ' close port
            ' -------------------------------
            ser.Close()

        End Try

        ' -------------------------------
        ' command failed
        ' -------------------------------
        Return "-//-"
    End Function
End Module

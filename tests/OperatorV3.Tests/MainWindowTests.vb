Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports OperatorV3

''' <summary>
''' Start, options, About and Exit of the program. The tests use the program's own registry
''' key (as the program does) and put back the values they change.
''' </summary>
Public Class MainWindowTests

    Private ReadOnly m_sBinDir As String = AppDomain.CurrentDomain.BaseDirectory

    ''' <summary>
    ''' Started the way a user starts it, the program puts the window where it was left
    ''' and stores that place again when it is closed.
    ''' </summary>
    <Fact>
    Public Sub StartRestoresWindowPositionAndExitStoresIt()
        Using New SavedValues("Language", "COMMUNICATIONPORT", "WINDOWSTATE", "WINDOWPOSITION")
            ' a serial port that stays while the program runs (without one the start stops at
            ' "port not found")
            Dim sPort As String = "/dev/ttyUSB97"
            File.Delete(sPort)
            X11.symlink("/dev/null", sPort)
            ' With appserver.example mapped to this machine (start.sh) the program starts online
            ' against the SAM stand-in on the port of its exe.config; unmapped, it starts offline.
            Dim bSam As Boolean = False
            Try
                ' opened off this thread, whose WinForms context would take the service calls
                Threading.Tasks.Task.Run(Sub() SAMServer.Server.Start("http://127.0.0.1:8733/SAMService")).Wait()
                bSam = True
            Catch ex As Exception
                ' a SAM stand-in already listens there
            End Try
            Try
                ' Mono saves registry changes up to 3 s late: let earlier ones of this process land
                ' before the program reads the key
                Threading.Thread.Sleep(3500)
                SavedValues.Write("Language", "1033")
                SavedValues.Write("COMMUNICATIONPORT", sPort)
                SavedValues.Write("WINDOWSTATE", "0")
                SavedValues.Write("WINDOWPOSITION", "0130;070;0640;0480")

                Dim oStart As New ProcessStartInfo("mono", "OperatorV3.exe") With {.WorkingDirectory = m_sBinDir, .UseShellExecute = False}
                oStart.EnvironmentVariables("MONO_IOMAP") = "all"
                ' a user name of its own: the one-instance pipe is named after the user, and a program
                ' run earlier in this test process (ManufacturingTests) would take this start over
                oStart.EnvironmentVariables("USER") = "operatorv3-start-test"
                ' a main window that a test of this process left on the display is not the started one's
                Dim ahBefore As List(Of IntPtr) = X11.FindWindows("Pridatra - Matic C Operator")
                Using oProcess As Process = Process.Start(oStart)
                    Try
                        Dim hWindow As IntPtr = X11.WaitForWindow("Pridatra - Matic C Operator", ahBefore, 60000)
                        Assert.NotEqual(IntPtr.Zero, hWindow)
                        X11.Close(hWindow)
                        Assert.True(oProcess.WaitForExit(30000))
                    Finally
                        If Not oProcess.HasExited Then oProcess.Kill()
                    End Try
                End Using

                ' stored as the program writes it, not as written above
                Assert.Equal("130;70;640;480", SavedValues.ReadStored("WINDOWPOSITION"))
            Finally
                File.Delete(sPort)
                If bSam Then SAMServer.Server.Stop()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Every tagged text of the main window has an entry in Dictionary.xml in both
    ''' languages (a missing one would show "#KEY").
    ''' </summary>
    <Fact>
    Public Sub DictionaryTranslatesTheMainWindow()
        Dim sDictionary As String = Path.Combine(m_sBinDir, "Dictionary.xml")
        Assert.True(LanguageSupport.InitLanguageSupport(sDictionary))
        For Each sLanguage As String In {"1031", "1033"}
            Assert.True(LanguageSupport.SetLanguageFromFile(sDictionary, sLanguage))
            Using oForm As New frmMain
                LanguageSupport.GetNLSStrings(oForm, Nothing)
                Dim coTexts As New List(Of String)
                For Each oItem As ToolStripItem In oForm.MenuStrip.Items.Cast(Of ToolStripItem).Concat(oForm.ToolStrip.Items.Cast(Of ToolStripItem))
                    CollectTexts(oItem, coTexts)
                Next
                Assert.NotEmpty(coTexts)
                Assert.DoesNotContain(coTexts, Function(s) s.StartsWith("#"))
            End Using
        Next
        Assert.Equal("E&xit", LanguageSupport.GetNLSString("MNUFILEEXIT"))
    End Sub

    Private Shared Sub CollectTexts(ByVal valItem As ToolStripItem, ByVal refTexts As List(Of String))
        If valItem.Tag IsNot Nothing Then refTexts.Add(If(valItem.Text = "", valItem.ToolTipText, valItem.Text))
        If TypeOf valItem Is ToolStripMenuItem Then
            For Each oSub As ToolStripItem In DirectCast(valItem, ToolStripMenuItem).DropDownItems
                CollectTexts(oSub, refTexts)
            Next
        End If
    End Sub

    ''' <summary>
    ''' The LANGUAGE option and the start of the main window (MyRegistry "Language") are one value.
    ''' </summary>
    <Fact>
    Public Sub LanguageOptionIsWhatTheStartReads()
        Using New SavedValues("Language")
            Assert.True(PropertyLib.InitPropertyLib())
            Assert.Equal(0L, PropertyLib.SetParameter("LANGUAGE", "1031"))
            Assert.Equal("1031", MyRegistry.RegReadValue("Language", "1033"))
            Assert.Equal(1031L, PropertyLib.GetLanguage())
        End Using
    End Sub

    ''' <summary>
    ''' Help›About shows the program's name and version.
    ''' </summary>
    <Fact>
    Public Sub AboutShowsNameAndVersion()
        Using oForm As New frmAbout
            oForm.Show()
            Assert.Equal("Matic C Operator", oForm.lblProductName.Text)
            Assert.EndsWith(GetType(frmAbout).Assembly.GetName().Version.ToString(), oForm.lblVersion.Text)
        End Using
    End Sub

    ''' <summary>
    ''' Finds a top-level window by title on the X display and asks it to close (WM_DELETE_WINDOW),
    ''' the way a window manager's close button does.
    ''' </summary>
    Private Class X11
        <DllImport("libX11.so.6")> Private Shared Function XOpenDisplay(ByVal name As IntPtr) As IntPtr
        End Function
        <DllImport("libX11.so.6")> Private Shared Function XCloseDisplay(ByVal display As IntPtr) As Integer
        End Function
        <DllImport("libX11.so.6")> Private Shared Function XDefaultRootWindow(ByVal display As IntPtr) As IntPtr
        End Function
        <DllImport("libX11.so.6")> Private Shared Function XQueryTree(ByVal display As IntPtr, ByVal w As IntPtr, ByRef root As IntPtr, ByRef parent As IntPtr, ByRef children As IntPtr, ByRef count As Integer) As Integer
        End Function
        <DllImport("libX11.so.6")> Private Shared Function XFetchName(ByVal display As IntPtr, ByVal w As IntPtr, ByRef name As IntPtr) As Integer
        End Function
        <DllImport("libX11.so.6")> Private Shared Function XGetWindowAttributes(ByVal display As IntPtr, ByVal w As IntPtr, ByVal attributes() As Byte) As Integer
        End Function
        <DllImport("libX11.so.6")> Private Shared Function XFree(ByVal data As IntPtr) As Integer
        End Function
        <DllImport("libX11.so.6")> Private Shared Function XInternAtom(ByVal display As IntPtr, ByVal name As String, ByVal onlyIfExists As Boolean) As IntPtr
        End Function
        <DllImport("libX11.so.6")> Private Shared Function XSendEvent(ByVal display As IntPtr, ByVal w As IntPtr, ByVal propagate As Boolean, ByVal mask As IntPtr, ByVal ev() As IntPtr) As Integer
        End Function
        <DllImport("libX11.so.6")> Private Shared Function XFlush(ByVal display As IntPtr) As Integer
        End Function
        <DllImport("libc")> Public Shared Function symlink(ByVal target As String, ByVal linkpath As String) As Integer
        End Function

        Public Shared Function WaitForWindow(ByVal valTitle As String, ByVal valBefore As List(Of IntPtr), ByVal valTimeout As Integer) As IntPtr
            Dim iEnd As Integer = Environment.TickCount + valTimeout
            Do
                Dim hWindow As IntPtr = FindWindows(valTitle).FirstOrDefault(Function(h) Not valBefore.Contains(h))
                If hWindow <> IntPtr.Zero Then Return hWindow
                Threading.Thread.Sleep(500)
            Loop While Environment.TickCount < iEnd
            Return IntPtr.Zero
        End Function

        ''' <summary>
        ''' The shown windows with this title.
        ''' </summary>
        Public Shared Function FindWindows(ByVal valTitle As String) As List(Of IntPtr)
            Dim ahFound As New List(Of IntPtr)
            Dim hDisplay As IntPtr = XOpenDisplay(IntPtr.Zero)
            Try
                Find(hDisplay, XDefaultRootWindow(hDisplay), valTitle, ahFound)
            Finally
                XCloseDisplay(hDisplay)
            End Try
            Return ahFound
        End Function

        Private Shared Sub Find(ByVal hDisplay As IntPtr, ByVal hWindow As IntPtr, ByVal valTitle As String, ByVal refFound As List(Of IntPtr))
            Dim hName As IntPtr
            If XFetchName(hDisplay, hWindow, hName) <> 0 AndAlso hName <> IntPtr.Zero Then
                Dim sName As String = Marshal.PtrToStringAnsi(hName)
                XFree(hName)
                ' only a shown window (XWindowAttributes.map_state = IsViewable)
                Dim aAttributes(255) As Byte
                XGetWindowAttributes(hDisplay, hWindow, aAttributes)
                If sName = valTitle AndAlso BitConverter.ToInt32(aAttributes, 92) = 2 Then refFound.Add(hWindow)
            End If
            Dim hRoot, hParent, hChildren As IntPtr
            Dim iCount As Integer
            If XQueryTree(hDisplay, hWindow, hRoot, hParent, hChildren, iCount) = 0 Then Return
            For i As Integer = 0 To iCount - 1
                Find(hDisplay, Marshal.ReadIntPtr(hChildren, i * IntPtr.Size), valTitle, refFound)
            Next
            If hChildren <> IntPtr.Zero Then XFree(hChildren)
        End Sub

        Public Shared Sub Close(ByVal hWindow As IntPtr)
            Dim hDisplay As IntPtr = XOpenDisplay(IntPtr.Zero)
            ' XClientMessageEvent in an XEvent (24 longs): type, serial, send_event, display,
            ' window, message_type, format, data.l(0..4)
            Dim aEvent(23) As IntPtr
            aEvent(0) = New IntPtr(33) ' ClientMessage
            aEvent(4) = hWindow
            aEvent(5) = XInternAtom(hDisplay, "WM_PROTOCOLS", False)
            aEvent(6) = New IntPtr(32)
            aEvent(7) = XInternAtom(hDisplay, "WM_DELETE_WINDOW", False)
            XSendEvent(hDisplay, hWindow, False, IntPtr.Zero, aEvent)
            XFlush(hDisplay)
            XCloseDisplay(hDisplay)
        End Sub
    End Class

End Class

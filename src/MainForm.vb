' Installs a set of scanner, certificate and browser components from a single form. The install
' button goes to Install, either directly or through Uninstall, and Install calls each step in a
' fixed order on the UI thread. UnPack first writes the embedded resources to a staging folder.
' The later steps run the setup programs found there, copy files into the folders those setups
' create, and write per-user and machine registry settings. Each step catches its own exceptions,
' appends the details to the shared _ExceptionMessage and logs a line through _AddToLog, so a
' failure does not stop the steps after it. At the end, Install picks its closing message by
' whether _ExceptionMessage gained any text, writes that text to the day's error log and shows the
' restart prompt.
Imports System.IO
Imports System.Security.Principal
Imports System.Reflection

Public Class MainForm
    ''' <summary>
    ''' The entry assembly's name, which MainForm_Load puts into RangerLabel.
    ''' </summary>
    Public Shared AppName As String = [Assembly].GetEntryAssembly().GetName().Name
    ''' <summary>
    ''' Chooses which scanner setting file UnPack writes and RangerFiles copies. "AdminNoScanner"
    ''' makes InstallButton_Click call Install directly, and makes Install skip the driver,
    ''' remote-service, certificate and setting-file steps. A value none of the branches tests for
    ''' writes and copies no setting file at all.
    ''' </summary>
    Public Shared _ScannerType As String = "Edge"
    ''' <summary>
    ''' Path of the driver setup that UnPack writes. RangerInstall tests for this file before
    ''' running it, so it must stay equal to the target path used in UnPack.
    ''' </summary>
    Public Shared _Installer As String = "C:\Quarevo\Ranger.exe"
    Public Shared _UninstallPath As String = ("\Ranger\Ranger Uninstall.exe")
    ''' <summary>
    ''' Set by Install as its first action. From then on, a click on InstallButton closes the form
    ''' instead of starting another install.
    ''' </summary>
    Public Shared _InstallStarted As Boolean = False
    ''' <summary>
    ''' Set once _AddToLog has written its header, so the header goes into only the first log file
    ''' opened in a run. A run that crosses midnight starts a new dated file without a header.
    ''' </summary>
    Public Shared _LogStarted As Boolean = False
    ''' <summary>
    ''' Plays the same role for the header written by _AddToErrorLog.
    ''' </summary>
    Public Shared _ErrorLogStarted As Boolean = False
    ''' <summary>
    ''' Set after _AddToErrorLog has failed and reported that once, so later failures add no further
    ''' text. _AddToLog clears it just before sending its "cannot write" notice, so that notice is
    ''' reported even after an earlier error-log failure.
    ''' </summary>
    Public Shared _ErrorLogError As Boolean = False
    ''' <summary>
    ''' Counts CleanUp retries across its recursive calls. It is never reset in this class, so the
    ''' retry limit covers the whole run.
    ''' </summary>
    Public Shared _CleanUpCount As Integer = 0
    ''' <summary>
    ''' Collects every failure text in the order the steps ran, most entries followed by a blank
    ''' line. Install tests it after CleanUp to choose its final message, then writes all of it to
    ''' the error log in one call.
    ''' </summary>
    Public Shared _ExceptionMessage As String
    ''' <summary>
    ''' Set by MainForm_Load to the supported or not-supported sentence, and written into the header
    ''' of both logs.
    ''' </summary>
    Public Shared _OSSupport As String
    Public Shared _AdminRights As String

    ''' <summary>
    ''' Detects 64-bit Windows by where the 32-bit system folder lives. On 64-bit Windows, SystemX86
    ''' resolves to SysWOW64; on 32-bit Windows it resolves to System32. Callers use the result to
    ''' choose between the "Program Files (x86)" and "Program Files" roots.
    ''' </summary>
    Public Shared Function _Is64BitOperatingSystem() As Boolean
        Dim systemX86Folder As String
        ' Upper-casing lets the Contains test match however the path is cased, for example
        ' "C:\Windows\system32".
        systemX86Folder = Environment.GetFolderPath(Environment.SpecialFolder.SystemX86).ToUpper
        If systemX86Folder.Contains("SYSTEM32") Then
            Return False
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Extracts every bundled resource into C:\Quarevo, overwriting copies left from an earlier
    ''' run. Later steps read from these paths, so if this fails partway, each dependent step also
    ''' reports its own failure further down.
    ''' </summary>
    Public Sub UnPack()
        Try
            ' The empty Then branch just means there is nothing to do when the folder already
            ' exists.
            If IO.Directory.Exists("C:\Quarevo") Then
            Else
                IO.Directory.CreateDirectory("C:\Quarevo")
            End If
            ' Every write below overwrites an existing file of the same name, so running again
            ' replaces what an earlier run left behind.
            IO.File.WriteAllBytes("C:\Quarevo\Ranger.exe", My.Resources.RangerForSmartSource_Edge_4_6_4_1_2_0_5_1)
            IO.File.WriteAllBytes("C:\Quarevo\Quarevo_WebCaptureLink_SCO1.exe", My.Resources.Quarevo_WebCaptureLink_SCO1)
            IO.File.WriteAllBytes("C:\Quarevo\setup.dat", My.Resources.setup)
            IO.File.WriteAllBytes("C:\Quarevo\License.dat", My.Resources.License)
            IO.File.WriteAllBytes("C:\Quarevo\Quarevo_SupportPortal.exe", My.Resources.Quarevo_SupportPortal)
            IO.File.WriteAllBytes("C:\Quarevo\SetupZiptrc.exe", My.Resources.SetupZiptrc)
            IO.File.WriteAllBytes("C:\Quarevo\ImageCopy.exe", My.Resources.ImageCopy)
            IO.File.WriteAllBytes("C:\Quarevo\Ranger Remote_v1.4.2.1_Installer.exe", My.Resources.Ranger_Remote_v1_4_2_1_Installer)
            IO.File.WriteAllBytes("C:\Quarevo\firefox_add-certs.zip", My.Resources.firefox_add_certs)
            IO.File.WriteAllBytes("C:\Quarevo\rootCA.pem", My.Resources.rootCA)
            IO.File.WriteAllBytes("C:\Quarevo\server.pem", My.Resources.server)
            ' WriteAllText is used for resources that are strings (scripts, settings and text
            ' files), and WriteAllBytes for binary resources.
            IO.File.WriteAllText("C:\Quarevo\startupRangerRemote.bat", My.Resources.startupRangerRemote)
            IO.File.WriteAllBytes("C:\Quarevo\FireFox_rootCA.pem", My.Resources.FireFox_rootCA)
            IO.File.WriteAllText("C:\Quarevo\remove-FF-certs.cmd", My.Resources.remove_FF_certs)
            IO.File.WriteAllText("C:\Quarevo\add-certs.cmd", My.Resources.add_certs)
            IO.File.WriteAllText("C:\Quarevo\add-certsnew.cmd", My.Resources.add_certsnew)
            IO.File.WriteAllText("C:\Quarevo\add-certsold.cmd", My.Resources.add_certsold)
            ' The bin folder holds the certificate tool and its libraries. RRCertsInstall copies
            ' this folder as a whole on 64-bit Windows, and CleanUp leaves it in place because it
            ' deletes only top-level files.
            IO.Directory.CreateDirectory("C:\Quarevo\bin\")
            IO.File.WriteAllBytes("C:\Quarevo\bin\certutil.exe", My.Resources.certutil)
            IO.File.WriteAllBytes("C:\Quarevo\bin\freebl3.dll", My.Resources.freebl3)
            IO.File.WriteAllBytes("C:\Quarevo\bin\jss4.dll", My.Resources.jss4)
            IO.File.WriteAllBytes("C:\Quarevo\bin\libnspr4.dll", My.Resources.libnspr4)
            IO.File.WriteAllBytes("C:\Quarevo\bin\libplc4.dll", My.Resources.libplc4)
            IO.File.WriteAllBytes("C:\Quarevo\bin\libplds4.dll", My.Resources.libplds4)
            IO.File.WriteAllBytes("C:\Quarevo\bin\nss3.dll", My.Resources.nss3)
            IO.File.WriteAllBytes("C:\Quarevo\bin\nssckbi.dll", My.Resources.nssckbi)
            IO.File.WriteAllBytes("C:\Quarevo\bin\nssdbm3.dll", My.Resources.nssdbm3)
            IO.File.WriteAllBytes("C:\Quarevo\bin\nssutil3.dll", My.Resources.nssutil3)
            IO.File.WriteAllText("C:\Quarevo\bin\paths.txt", My.Resources.paths)
            IO.File.WriteAllBytes("C:\Quarevo\bin\smime3.dll", My.Resources.smime3)
            IO.File.WriteAllBytes("C:\Quarevo\bin\softokn3.dll", My.Resources.softokn3)
            IO.File.WriteAllBytes("C:\Quarevo\bin\sqlite3.dll", My.Resources.sqlite3)
            IO.File.WriteAllBytes("C:\Quarevo\bin\ssl3.dll", My.Resources.ssl3)
            ' Only the setting file for the current _ScannerType is written. RangerFiles reads
            ' back the same file names, so a new scanner type must be added in both methods. Edge
            ' writes none here and relies on License.dat, which is always written above.
            If _ScannerType = "CR135-CR190" Then
                IO.File.WriteAllText("C:\Quarevo\Canon-CR135iCR190i.ini", My.Resources.Canon_CR135iCR190i)
            End If
            If _ScannerType = "CX30" Then
                IO.File.WriteAllText("C:\Quarevo\DigitalCheck-TSSeries.ini", My.Resources.DigitalCheck_TSSeries)
            End If
            If _ScannerType = "Panini" Then
                IO.File.WriteAllText("C:\Quarevo\Panini-VisionAPI.ini", My.Resources.Panini_VisionAPI)
            End If
            ' Elite and SmartSource both write GenericOptions.ini but from different resources, so
            ' the scanner type decides the file's content.
            If _ScannerType = "Elite" Then
                IO.File.WriteAllText("C:\Quarevo\Burroughs-SmartPVA.ini", My.Resources.Burroughs_SmartPVA_Elite)
                IO.File.WriteAllText("C:\Quarevo\GenericOptions.ini", My.Resources.GenericOptions_Elite)
            End If
            If _ScannerType = "SmartSource" Then
                IO.File.WriteAllText("C:\Quarevo\GenericOptions.ini", My.Resources.GenericOptions_PVA)
            End If
            _AddToLog("UnPack Complete")
        Catch ex As Exception
            ' ex.ToString() keeps the exception type and stack trace in the text that Install
            ' later copies into the error log.
            _ExceptionMessage = _ExceptionMessage & ("Unpack did NOT Complete!" + vbNewLine + ex.ToString()) & vbNewLine & vbNewLine
            ErrorMessage.UpdateErrors()
            _AddToLog("Unpack did NOT Complete - Exception")
        End Try
    End Sub

    ''' <summary>
    ''' Prepares the progress bar and labels, then shows the Install button only when the Windows
    ''' version check passes.
    ''' </summary>
    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim OSVersion As System.Version = Environment.OSVersion.Version
        ' The 0 to 100 range with a step of 1 matches the one-unit increments in
        ' UpdateProgressBar, so each target passed to it is a percentage.
        With ProgressBar1
            .Style = ProgressBarStyle.Continuous
            .Step = 1
            .Minimum = 0
            .Maximum = 100
            .Value = 0
        End With
        RangerLabel.Text = AppName
        MainInfoTB.Text = ""
        InstallButton.Visible = False
        ' A maximum width of 400 with a height of 0 lets the auto-sized label grow downward
        ' without limit while wrapping at 400 pixels.
        MainInfo.MaximumSize = New System.Drawing.Size(400, 0)
        MainInfo.AutoSize = True

        StatusLabel.Text = "Checking Operating System..."
        ' Only major version 6 shows the Install button. For example, version 6.1 passes and
        ' version 10.0 does not, which leaves only the exit button. Either sentence is later
        ' written into the log headers.
        If OSVersion.Major = 6 Then
            InstallButton.Visible = True
            _OSSupport = "This version of Windows is supported"
        Else
            _OSSupport = "This version of Windows is NOT supported"
        End If
        InstallButton.Text = "Install"
        MainInfoTB.Text = _OSSupport
        StatusLabel.Text = "Ready..."
    End Sub

    ''' <summary>
    ''' Moves the bar one unit at a time with a 25 ms pause, blocking the UI thread while it runs.
    ''' Going from 50 to 85 takes 35 steps, about 0.9 s. A target at or below the current value
    ''' changes nothing, so the bar never moves back here. Install sets 100 directly at the end.
    ''' </summary>
    Public Sub UpdateProgressBar(ByVal Prg As Integer)
        While ProgressBar1.Value < Prg
            ProgressBar1.Value += 1
            ProgressBar1.Update()
            Threading.Thread.Sleep(25)
        End While
    End Sub

    ''' <summary>
    ''' Appends one timestamped line to the day's install log under C:\ProgramData\Quarevo. The
    ''' argument "CHECK" writes no line of its own. It only forces the header out and, if writing
    ''' fails, sends a notice to the error log. Failures with any other text are dropped silently.
    ''' </summary>
    Public Shared Sub _AddToLog(ByVal AddText As String)
        Try
            '*******   Create the Log File if it Doesn't Exist    *******
            Dim log_date As String = DateTime.Now.ToString("yyyyMMdd")
            Dim FilePath As String = "C:\ProgramData\Quarevo\Quarevo_" & log_date & "_InstallLog.txt"
            If Not Directory.Exists("C:\ProgramData\Quarevo") Then
                Directory.CreateDirectory("C:\ProgramData\Quarevo")
            End If
            '*******   Instantiate the Streamwriter    ***********
            If Not File.Exists(FilePath) Then
                ' File.Create returns an open stream. Disposing it at once releases the file
                ' before AppendText opens it again.
                File.Create(FilePath).Dispose()
            End If
            '********   Add the date and time to the current log   ******
            Dim writer As StreamWriter = File.AppendText(FilePath)
            If _LogStarted = False Then
                writer.WriteLine("***************************************************************************")
                writer.WriteLine(DateTime.Now & " - " & "Log For " & My.Application.Info.AssemblyName)
                writer.WriteLine("***************************************************************************")
                writer.WriteLine(DateTime.Now & " - " & _OSSupport)
                writer.WriteLine(DateTime.Now & " - " & "Running as User: " & Environment.UserName)
                ' The administrator test is only written to the log. Nothing here stops the
                ' install on an account without those rights.
                If My.User.IsInRole(ApplicationServices.BuiltInRole.Administrator) Then
                    writer.WriteLine(DateTime.Now & " - " & "Application is running with Administrator Rights")
                Else
                    writer.WriteLine(DateTime.Now & " - " & "Application is NOT running with Administrator Rights - Error")
                End If
                _LogStarted = True
            End If
            ' "CHECK" falls through to this point without writing a line, so it only forces the
            ' header out and tests that the file can be written.
            If Not AddText = "CHECK" Then
                writer.WriteLine(DateTime.Now & " - " & AddText)
            End If
            writer.Flush()
            writer.Dispose()
            writer.Close()
        Catch ex As Exception
            ' Only a failed "CHECK" is reported. Clearing _ErrorLogError first makes
            ' _AddToErrorLog report a second failure even after an earlier one.
            If AddText = "CHECK" Then
                _ErrorLogError = False
                _AddToErrorLog("Cannot Write to Install Log - Error")
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same folder and day-stamped naming as _AddToLog, but writes to the ErrorLog file
    ''' with its own header flag, and every call writes its text. On failure it appends one notice
    ''' to _ExceptionMessage, calls ErrorMessage.UpdateErrors, and sets _ErrorLogError so that
    ''' further failures add nothing until _AddToLog clears the flag.
    ''' </summary>
    Public Shared Sub _AddToErrorLog(ByVal AddText As String)
        Try
            '*******   Create the Log File if it Doesn't Exist    *******
            Dim log_date As String = DateTime.Now.ToString("yyyyMMdd")
            Dim FilePath As String = "C:\ProgramData\Quarevo\Quarevo_" & log_date & "_ErrorLog.txt"
            If Not Directory.Exists("C:\ProgramData\Quarevo") Then
                Directory.CreateDirectory("C:\ProgramData\Quarevo")
            End If
            '*******   Instantiate the Streamwriter    *******
            If Not File.Exists(FilePath) Then
                File.Create(FilePath).Dispose()
            End If
            '********   Add the date and time to the current log   ********
            Dim writer As StreamWriter = File.AppendText(FilePath)
            If _ErrorLogStarted = False Then
                writer.WriteLine("***************************************************************************")
                writer.WriteLine(DateTime.Now & " - " & "Error Log For " & My.Application.Info.AssemblyName)
                writer.WriteLine("***************************************************************************")
                writer.WriteLine(DateTime.Now & " - " & _OSSupport)
                If My.User.IsInRole(ApplicationServices.BuiltInRole.Administrator) Then
                    writer.WriteLine(DateTime.Now & " - " & "Application is running with Administrator Rights")
                Else
                    writer.WriteLine(DateTime.Now & " - " & "Application is NOT running with Administrator Rights - Error")
                End If
                _ErrorLogStarted = True
            End If
            writer.WriteLine(DateTime.Now & " - " & AddText)

            writer.Flush()
            writer.Dispose()
            writer.Close()
        Catch ex As Exception
            If _ErrorLogError = False Then
                ' The install-log notice gets a text naming the shared log folder, because both
                ' logs live there and one failing points to the folder.
                If AddText = "Cannot Write to Install Log - Error" Then
                    _ExceptionMessage = _ExceptionMessage & "Cannot Create/Append Log Files in C:\ProgramData\"
                Else
                    _ExceptionMessage = _ExceptionMessage & "Cannot Write to Error Log" & vbNewLine
                End If
                ErrorMessage.UpdateErrors()
                _ErrorLogError = True
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Runs every step in a fixed order. UnPack comes first because each later step reads its files
    ''' from C:\Quarevo. RangerFiles and the certificate steps write into folders the Ranger and
    ''' Ranger Remote installers create, so they come after those installers.
    ''' </summary>
    Public Sub Install()
        ' Set before any step runs. When Install returns, the same button, relabelled "Complete",
        ' then closes the form instead of starting again.
        _InstallStarted = True
        ' Dismisses the prompt that Uninstall may have opened, since the install is now going
        ' ahead.
        RangerUninstall.Close()
        MainInfoTB.Text = "Unpacking Files for Installation"
        ' Update() repaints at once. The steps below hold the UI thread, so ordinary paint
        ' messages would not be handled until Install returns.
        MainInfo.Update()
        StatusLabel.Text = "Unpacking Files"
        StatusLabel.Update()
        UnPack()
        MainInfoTB.Text = "Installing Quarevo Components. Please Wait..."
        MainInfo.Update()
        ' With "AdminNoScanner", the bar jumps from the 10 set by the click handler straight to
        ' 50, and the driver, remote-service, certificate and setting-file steps are skipped.
        If Not _ScannerType = "AdminNoScanner" Then
            UpdateProgressBar(15)
            StatusLabel.Text = "Installing Ranger Driver"
            StatusLabel.Update()
            ' RRCertsInstall and RangerFiles write into folders that these two setups create, so
            ' these calls must stay ahead of them.
            RangerInstall()
            StatusLabel.Text = "Installing Ranger Remote"
            StatusLabel.Update()
            RRInstall()
            StatusLabel.Text = "Installing Ranger Remote Certificates"
            StatusLabel.Update()
            RRCertsInstall()
            UpdateProgressBar(40)
            StatusLabel.Text = "Copying Scanner Setting Files"
            StatusLabel.Update()
            RangerFiles()
        End If
        UpdateProgressBar(50)
        StatusLabel.Text = "Installing Internet Explorer Alternatiff Add-on"
        StatusLabel.Update()
        ATiff()
        StatusLabel.Text = "Installing Internet Explorer Deposit Review Add-on"
        StatusLabel.Update()
        EZInstall()
        ' Assigning the text rather than appending means the line ATiff already appended shows up
        ' once, not twice.
        MainInfoTB.Text = "Installing Quarevo Components. Please Wait..." & vbNewLine & "Please Allow Blocked Content to View the Image and Close Internet Explorer"
        MainInfo.Update()
        StatusLabel.Text = "Installing ZipTrace Log Utility and Add-on"
        StatusLabel.Update()
        ZipTrc()
        UpdateProgressBar(85)
        StatusLabel.Text = "Creating Desktop Links for All Users"
        StatusLabel.Update()
        MainLink()
        SupportPortal()
        StatusLabel.Text = "Adding Quarevo Addresses to Trusted Sites"
        StatusLabel.Update()
        TrustedSites()
        StatusLabel.Text = "Making Trusted Sites ActiveX Setting Changes"
        StatusLabel.Update()
        ActiveX()
        StatusLabel.Text = "Making System Configuration Changes"
        StatusLabel.Update()
        SystemConfig()
        MainInfoTB.Text = "Finishing Installation"
        MainInfo.Update()
        StatusLabel.Text = "Finishing Installation"
        StatusLabel.Update()
        UpdateProgressBar(95)
        ' CleanUp runs after every step that reads from the staging folder. Any text it adds to
        ' _ExceptionMessage still counts toward the test below.
        CleanUp()
        ' Set directly instead of animated, so the bar reaches 100 at once.
        ProgressBar1.Value = 100
        ProgressBar1.Update()
        InstallButton.Text = "Complete"
        InstallButton.Update()
        ' Succeeds only when no step appended anything to _ExceptionMessage during this run.
        If _ExceptionMessage = "" Then
            MainInfoTB.Text = "Installation Complete" & vbNewLine & "Please Restart the Computer"
            MainInfo.Update()
            StatusLabel.Text = "Installation Complete"
            StatusLabel.Update()
            _AddToLog("Installation Complete")
            ' A final "CHECK" reports, through the error log, an install log that could not be
            ' written even at the end.
            _AddToLog("CHECK")
        Else
            MainInfoTB.Text = "Installation Complete with Exceptions" & vbNewLine & "Please confirm you are logged in as an Admin and retry the installation."
            MainInfo.Update()
            StatusLabel.Text = "Installation Complete with Exceptions. See Error Log for Details"
            StatusLabel.Update()
            _AddToLog("Installation Complete - See Error Log for Exceptions")
            _AddToLog("CHECK")
            ' All collected failure texts go into the error log as one entry, after a header if
            ' this is the first error-log write of the run.
            _AddToErrorLog("Exception Log: " + vbNewLine + vbNewLine + _ExceptionMessage)
        End If
        ' Restart shows the prompt and returns, so Install finishes right after this call.
        Restart()
    End Sub

    ''' <summary>
    ''' Runs the staged driver setup with /S and a hidden window, and waits for it to exit. A
    ''' missing file is recorded as a failure without any exception being thrown.
    ''' </summary>
    Public Sub RangerInstall()
        Try
            If IO.File.Exists(_Installer) Then
                Dim Installation As New Process
                Installation.StartInfo.FileName = _Installer
                Installation.StartInfo.Arguments = ("/S")
                Installation.StartInfo.Verb = "runas"
                Installation.StartInfo.UseShellExecute = False
                Installation.StartInfo.RedirectStandardInput = False
                Installation.StartInfo.RedirectStandardOutput = False
                Installation.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                Installation.StartInfo.CreateNoWindow = True
                Installation.Start()
                ' Waiting here means the later steps find the driver's folders already created.
                ' The completion line is written once the process exits, whatever its exit code.
                Installation.WaitForExit()
                _AddToLog("Ranger Driver Installation Complete")
            Else
                _ExceptionMessage = _ExceptionMessage & "Ranger Driver Installation did NOT Complete!" + vbNewLine + "File Did Not Exist" & vbNewLine & vbNewLine
                ErrorMessage.UpdateErrors()
                _AddToLog("Ranger Driver Installation did NOT Complete - File Did Not Exist")
            End If
        Catch ex As Exception
            _ExceptionMessage = _ExceptionMessage & ("Ranger Driver Installation did NOT Complete!" + vbNewLine + ex.ToString()) & vbNewLine & vbNewLine
            ErrorMessage.UpdateErrors()
            _AddToLog("Ranger Driver Installation did NOT Complete - Exception")
        End Try
    End Sub

    ''' <summary>
    ''' Runs the staged remote-service setup with "/wss /S" and waits for it. If no process named
    ''' RangerRemote is running afterwards, it starts the staged startup script without waiting.
    ''' There is no existence check, so a missing setup file makes Start throw, and the failure is
    ''' recorded in the catch.
    ''' </summary>
    Public Sub RRInstall()
        Try
            Dim RRInstallation As New Process
            RRInstallation.StartInfo.FileName = ("C:\Quarevo\Ranger Remote_v1.4.2.1_Installer.exe")
            RRInstallation.StartInfo.Arguments = ("/wss /S")
            RRInstallation.StartInfo.Verb = ("runas")
            RRInstallation.StartInfo.UseShellExecute = False
            RRInstallation.StartInfo.RedirectStandardInput = False
            RRInstallation.StartInfo.RedirectStandardOutput = False
            RRInstallation.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
            RRInstallation.StartInfo.CreateNoWindow = True
            RRInstallation.Start()
            RRInstallation.WaitForExit()
            _AddToLog("Ranger Remote Installation Complete")
            Dim processes() As Process
            processes = Process.GetProcessesByName("RangerRemote")
            ' The empty Then branch means nothing is started while at least one instance is
            ' already running.
            If processes.Count > 0 Then
            Else
                Dim ProcessStart As New ProcessStartInfo("C:\Quarevo\startupRangerRemote.bat")
                ProcessStart.RedirectStandardError = True
                ProcessStart.RedirectStandardOutput = True
                ProcessStart.CreateNoWindow = False
                ProcessStart.WindowStyle = ProcessWindowStyle.Hidden
                ProcessStart.UseShellExecute = False
                ' Not waited on. RRCertsInstall, which runs next, ends any RangerRemote.exe
                ' process and then starts the service again from the copy placed in the install
                ' folder.
                Process.Start(ProcessStart)
            End If
        Catch ex As Exception
            _ExceptionMessage = _ExceptionMessage & ("Ranger Remote Installation did NOT Complete!" + vbNewLine + ex.ToString()) & vbNewLine & vbNewLine
            ErrorMessage.UpdateErrors()
            _AddToLog("Ranger Remote Installation did NOT Complete - Exception")
        End Try
    End Sub
    ''' <summary>
    ''' Holds two mirrored blocks, one per Program Files root. The two tests are opposites, so
    ''' exactly one block runs. The order is: end the running service, run the removal script, copy
    ''' the scripts, replace the .pem files, run both add scripts, then copy and run the startup
    ''' script. Each step has its own Try, so a failed step is recorded and the next still runs.
    ''' Only the 64-bit block copies the bin folder.
    ''' </summary>
    Public Sub RRCertsInstall()
        Try
            If _Is64BitOperatingSystem() Then
                Try
                    Dim killStartInfo As ProcessStartInfo = New ProcessStartInfo
                    ' /f ends every process with this image name by force. The exit code is not
                    ' read, so having no such process running is not recorded as a failure.
                    killStartInfo.Arguments = "/IM RangerRemote.exe /f"
                    killStartInfo.FileName = "taskkill"
                    killStartInfo.Verb = "runas"
                    Dim proc As New Process
                    proc.StartInfo = killStartInfo
                    proc.Start()
                    proc.WaitForExit()
                Catch ex As Exception
                    _ExceptionMessage = _ExceptionMessage & ("Ranger Remote Shutdown did NOT Complete!" + vbNewLine + ex.ToString()) & vbNewLine & vbNewLine
                    ErrorMessage.UpdateErrors()
                    _AddToLog("Ranger Remote Shutdown did NOT Complete - Exception")
                End Try
                Try
                    ' Runs before the new .pem files are copied in; add_ms_certs.cmd runs only
                    ' after the copy.
                    Try
                        Dim procAddremove As New Process
                        procAddremove.StartInfo.FileName = "C:\Program Files (x86)\Silver Bullet Technology\Ranger\Ranger Remote\Certificates\remove_ms_certs.cmd"
                        procAddremove.StartInfo.Verb = "runas"
                        procAddremove.Start()
                        procAddremove.WaitForExit()
                    Catch ex As Exception
                        _ExceptionMessage = _ExceptionMessage & ("Ranger Remote Certification removal did NOT Complete!" + vbNewLine + ex.ToString()) & vbNewLine & vbNewLine
                        ErrorMessage.UpdateErrors()
                        _AddToLog("Ranger Remote Certification removal did NOT Complete - Exception")
                    End Try
                    Try
                        IO.File.Copy("C:\Quarevo\remove-FF-certs.cmd", "C:\Program Files (x86)\Silver Bullet Technology\Ranger\Ranger Remote\Certificates\firefox_add-certs\remove-FF-certs.cmd", True)
                        IO.File.Copy("C:\Quarevo\add-certs.cmd", "C:\Program Files (x86)\Silver Bullet Technology\Ranger\Ranger Remote\Certificates\firefox_add-certs\add-certs.cmd", True)
                        IO.File.Copy("C:\Quarevo\add-certsnew.cmd", "C:\Program Files (x86)\Silver Bullet Technology\Ranger\Ranger Remote\Certificates\firefox_add-certs\add-certsnew.cmd", True)
                        IO.File.Copy("C:\Quarevo\add-certsold.cmd", "C:\Program Files (x86)\Silver Bullet Technology\Ranger\Ranger Remote\Certificates\firefox_add-certs\add-certsold.cmd", True)
                        ' CopyDirectory with overwrite set to True merges the staged bin folder
                        ' into the target, replacing files that have the same names.
                        My.Computer.FileSystem.CopyDirectory("C:\Quarevo\bin", "C:\Program Files (x86)\Silver Bullet Technology\Ranger\Ranger Remote\Certificates\firefox_add-certs\bin", True)
                    Catch ex As Exception
                        _ExceptionMessage = _ExceptionMessage & ("Ranger Remote FireFox cert file copy did NOT Complete!" + vbNewLine + ex.ToString()) & vbNewLine & vbNewLine
                        ErrorMessage.UpdateErrors()
                        _AddToLog("Ranger Remote Firefox cert file copy did NOT Complete - Exception")
                    End Try
                    Try
                        ' File.Delete does not throw for a file that is absent, so on a first
                        ' install this block goes straight on to the copies.
                        IO.File.Delete("C:\Program Files (x86)\Silver Bullet Technology\Ranger\Ranger Remote\Certificates\rootCA.pem")
                        IO.File.Delete("C:\Program Files (x86)\Silver Bullet Technology\Ranger\Ranger Remote\Certificates\server.pem")
                        IO.File.Copy("C:\Quarevo\rootCA.pem", "C:\Program Files (x86)\Silver Bullet Technology\Ranger\Ranger Remote\Certificates\rootCA.pem", True)
                        IO.File.Copy("C:\Quarevo\server.pem", "C:\Program Files (x86)\Silver Bullet Technology\Ranger\Ranger Remote\Certificates\server.pem", True)
                        IO.File.Copy("C:\Quarevo\Firefox_rootCA.pem", "C:\Program Files (x86)\Silver Bullet Technology\Ranger\Ranger Remote\Certificates\firefox_add-certs\cacert\rootCA.pem", True)
                    Catch ex As Exception
                        _ExceptionMessage = _ExceptionMessage & ("Ranger Remote Certification copy did NOT Complete!" + vbNewLine + ex.ToString()) & vbNewLine & vbNewLine
                        ErrorMessage.UpdateErrors()
                        _AddToLog("Ranger Remote Certification copy did NOT Complete - Exception")
                    End Try
                    Try
                        Dim procAddcerts As New Process
                        procAddcerts.StartInfo.FileName = "C:\Program Files (x86)\Silver Bullet Technology\Ranger\Ranger Remote\Certificates\add_ms_certs.cmd"
                        procAddcerts.StartInfo.Verb = "runas"
                        procAddcerts.Start()
                        procAddcerts.WaitForExit()
                    Catch ex As Exception
                        _ExceptionMessage = _ExceptionMessage & ("Ranger Remote Certificate update did NOT Complete!" + vbNewLine + ex.ToString()) & vbNewLine & vbNewLine
                        ErrorMessage.UpdateErrors()
                        _AddToLog("Ranger Remote Certificate update did NOT Complete - Exception")
                    End Try
                    Try
                        Dim procAddcerts As New Process
                        procAddcerts.StartInfo.FileName = "C:\Program Files (x86)\Silver Bullet Technology\Ranger\Ranger Remote\Certificates\firefox_add-certs\add-certs.cmd"
                        procAddcerts.StartInfo.Verb = "runas"
                        procAddcerts.Start()
                        procAddcerts.WaitForExit()
                    Catch ex As Exception
                        _ExceptionMessage = _ExceptionMessage & ("Ranger Remote Firefox Certificate update did NOT Complete!" + vbNewLine + ex.ToString()) & vbNewLine & vbNewLine
                        ErrorMessage.UpdateErrors()
                        _AddToLog("Ranger Remote Firefox Certificate update did NOT Complete - Exception")
                    End Try
                    Try
                        ' The script is copied into the install folder and run from there, with a
                        ' wait. CleanUp later deletes the staged copy, so only this copy remains.
                        IO.File.Copy("C:\Quarevo\startupRangerRemote.bat", "C:\Program Files (x86)\Silver Bullet Technology\Ranger\Ranger Remote\startupRangerRemote.bat", True)
                        Dim procstartup As New Process
                        procstartup.StartInfo.FileName = "C:\Program Files (x86)\Silver Bullet Technology\Ranger\Ranger Remote\startupRangerRemote.bat"
                        procstartup.StartInfo.Verb = "runas"
                        procstartup.Start()
                        procstartup.WaitForExit()
                    Catch ex As Exception
                        _ExceptionMessage = _ExceptionMessage & ("Ranger Remote Startup did NOT Complete!" + vbNewLine + ex.ToString()) & vbNewLine & vbNewLine
                        ErrorMessage.UpdateErrors()
                        _AddToLog("Ranger Remote Startup did NOT Complete - Exception")
                    End Try
                Catch ex As Exception
                End Try
            End If
            ' Repeats the same sequence under the plain "Program Files" root. This block copies no
            ' bin folder.
            If Not _Is64BitOperatingSystem() Then
                Try
                    Dim killStartInfo As ProcessStartInfo = New ProcessStartInfo
                    killStartInfo.Arguments = "/IM RangerRemote.exe /f"
                    killStartInfo.FileName = "taskkill"
                    killStartInfo.Verb = "runas"
                    Dim proc As New Process
                    proc.StartInfo = killStartInfo
                    proc.Start()
                    proc.WaitForExit()
                Catch ex As Exception
                    _ExceptionMessage = _ExceptionMessage & ("Ranger Remote Shutdown did NOT Complete!" + vbNewLine + ex.ToString()) & vbNewLine & vbNewLine
                    ErrorMessage.UpdateErrors()
                    _AddToLog("Ranger Remote Shutdown did NOT Complete - Exception")
                End Try
                Try
                    Try
                        Dim procAddremove As New Process
                        procAddremove.StartInfo.FileName = "C:\Program Files\Silver Bullet Technology\Ranger\Ranger Remote\Certificates\remove_ms_certs.cmd"
                        procAddremove.StartInfo.Verb = "runas"
                        procAddremove.Start()
                        procAddremove.WaitForExit()
                    Catch ex As Exception
                        _ExceptionMessage = _ExceptionMessage & ("Ranger Remote Certification removal did NOT Complete!" + vbNewLine + ex.ToString()) & vbNewLine & vbNewLine
                        ErrorMessage.UpdateErrors()
                        _AddToLog("Ranger Remote Certification removal did NOT Complete - Exception")
                    End Try
                    Try
                        IO.File.Copy("C:\Quarevo\remove-FF-certs.cmd", "C:\Program Files\Silver Bullet Technology\Ranger\Ranger Remote\Certificates\firefox_add-certs\remove-FF-certs.cmd", True)
                        IO.File.Copy("C:\Quarevo\add-certs.cmd", "C:\Program Files\Silver Bullet Technology\Ranger\Ranger Remote\Certificates\firefox_add-certs\add-certs.cmd", True)
                        IO.File.Copy("C:\Quarevo\add-certsnew.cmd", "C:\Program Files\Silver Bullet Technology\Ranger\Ranger Remote\Certificates\firefox_add-certs\add-certsnew.cmd", True)
                        IO.File.Copy("C:\Quarevo\add-certsold.cmd", "C:\Program Files\Silver Bullet Technology\Ranger\Ranger Remote\Certificates\firefox_add-certs\add-certsold.cmd", True)
                    Catch ex As Exception
                        _ExceptionMessage = _ExceptionMessage & ("Ranger Remote FireFox cert file copy did NOT Complete!" + vbNewLine + ex.ToString()) & vbNewLine & vbNewLine
                        ErrorMessage.UpdateErrors()
                        _AddToLog("Ranger Remote Firefox cert file copy did NOT Complete - Exception")
                    End Try
                    Try
                        IO.File.Delete("C:\Program Files\Silver Bullet Technology\Ranger\Ranger Remote\Certificates\rootCA.pem")
                        IO.File.Delete("C:\Program Files\Silver Bullet Technology\Ranger\Ranger Remote\Certificates\server.pem")
                        ' Nothing is copied back to this path. The new root certificate goes into
                        ' the cacert subfolder two lines down.
                        IO.File.Delete("C:\Program Files\Silver Bullet Technology\Ranger\Ranger Remote\Certificates\firefox_add-certs\rootCA.pem")
                        IO.File.Copy("C:\Quarevo\rootCA.pem", "C:\Program Files\Silver Bullet Technology\Ranger\Ranger Remote\Certificates\rootCA.pem", True)
                        IO.File.Copy("C:\Quarevo\server.pem", "C:\Program Files\Silver Bullet Technology\Ranger\Ranger Remote\Certificates\server.pem", True)
                        IO.File.Copy("C:\Quarevo\Firefox_rootCA.pem", "C:\Program Files\Silver Bullet Technology\Ranger\Ranger Remote\Certificates\firefox_add-certs\cacert\rootCA.pem", True)
                    Catch ex As Exception
                        _ExceptionMessage = _ExceptionMessage & ("Ranger Remote Certification copy did NOT Complete!" + vbNewLine + ex.ToString()) & vbNewLine & vbNewLine
                        ErrorMessage.UpdateErrors()
                        _AddToLog("Ranger Remote Certification copy did NOT Complete - Exception")
                    End Try
                    Try
                        Dim procAddcerts As New Process
                        procAddcerts.StartInfo.FileName = "C:\Program Files\Silver Bullet Technology\Ranger\Ranger Remote\Certificates\add_ms_certs.cmd"
                        procAddcerts.StartInfo.Verb = "runas"
                        procAddcerts.Start()
                        procAddcerts.WaitForExit()
                    Catch ex As Exception
                        _ExceptionMessage = _ExceptionMessage & ("Ranger Remote Certificate update did NOT Complete!" + vbNewLine + ex.ToString()) & vbNewLine & vbNewLine
                        ErrorMessage.UpdateErrors()
                        _AddToLog("Ranger Remote Certificate update did NOT Complete - Exception")
                    End Try
                    Try
                        Dim procAddcerts As New Process
                        procAddcerts.StartInfo.FileName = "C:\Program Files\Silver Bullet Technology\Ranger\Ranger Remote\Certificates\firefox_add-certs\add-certs.cmd"
                        procAddcerts.StartInfo.Verb = "runas"
                        procAddcerts.Start()
                        procAddcerts.WaitForExit()
                    Catch ex As Exception
                        _ExceptionMessage = _ExceptionMessage & ("Ranger Remote Firefox Certificate update did NOT Complete!" + vbNewLine + ex.ToString()) & vbNewLine & vbNewLine
                        ErrorMessage.UpdateErrors()
                        _AddToLog("Ranger Remote Firefox Certificate update did NOT Complete - Exception")
                    End Try
                    Try
                        IO.File.Copy("C:\Quarevo\startupRangerRemote.bat", "C:\Program Files\Silver Bullet Technology\Ranger\Ranger Remote\startupRangerRemote.bat", True)
                        Dim procstartup As New Process
                        procstartup.StartInfo.FileName = "C:\Program Files\Silver Bullet Technology\Ranger\Ranger Remote\startupRangerRemote.bat"
                        procstartup.StartInfo.Verb = "runas"
                        procstartup.Start()
                        procstartup.WaitForExit()
                    Catch ex As Exception
                        _ExceptionMessage = _ExceptionMessage & ("Ranger Remote Startup did NOT Complete!" + vbNewLine + ex.ToString()) & vbNewLine & vbNewLine
                        ErrorMessage.UpdateErrors()
                        _AddToLog("Ranger Remote Startup did NOT Complete - Exception")
                    End Try
                Catch ex As Exception
                End Try
            End If
        Catch ex As Exception
            ' Reached only when _Is64BitOperatingSystem itself throws, because every step inside
            ' both blocks catches its own exceptions.
            _ExceptionMessage = _ExceptionMessage & ("Ranger Remote Certificate update did NOT Complete!" + vbNewLine + ex.ToString()) & vbNewLine & vbNewLine
            ErrorMessage.UpdateErrors()
            _AddToLog("Ranger Remote Certificate update did NOT Complete - Exception")
        End Try

    End Sub

    ''' <summary>
    ''' Copies the setting file that UnPack wrote for _ScannerType into the plug-in folder the
    ''' driver setup created. A missing target folder makes File.Copy throw; that is recorded once,
    ''' and for Elite the second copy is then skipped. Types not tested here copy nothing.
    ''' </summary>
    Public Sub RangerFiles()
        Try
            ' Every branch assigns RFPath before using it, so the initial text never reaches
            ' File.Copy.
            Dim RFPath As String = "null"
            If _ScannerType = "CR135-CR190" Then
                RFPath = ("C:\ProgramData\Silver Bullet Technology\Ranger\Scanner Plug-ins\Canon-CR135iCR190i\Canon-CR135iCR190i.ini")
                File.Copy("C:\Quarevo\Canon-CR135iCR190i.ini", RFPath, True)
            End If
            If _ScannerType = "CX30" Then
                RFPath = ("C:\ProgramData\Silver Bullet Technology\Ranger\Scanner Plug-ins\DigitalCheck-TSSeries\DigitalCheck-TSSeries.ini")
                File.Copy("C:\Quarevo\DigitalCheck-TSSeries.ini", RFPath, True)
            End If
            If _ScannerType = "Panini" Then
                RFPath = ("C:\ProgramData\Silver Bullet Technology\Ranger\Scanner Plug-ins\Panini-VisionAPI\Panini-VisionAPI.ini")
                File.Copy("C:\Quarevo\Panini-VisionAPI.ini", RFPath, True)
            End If
            If _ScannerType = "Elite" Then
                RFPath = ("C:\ProgramData\Silver Bullet Technology\Ranger\Scanner Plug-ins\Burroughs-SmartPVA\Burroughs-SmartPVA.ini")
                File.Copy("C:\Quarevo\Burroughs-SmartPVA.ini", RFPath, True)
                RFPath = ("C:\ProgramData\Silver Bullet Technology\Ranger\Scanner Plug-ins\Burroughs-SmartPVA\GenericOptions.ini")
                File.Copy("C:\Quarevo\GenericOptions.ini", RFPath, True)
            End If
            If _ScannerType = "SmartSource" Then
                ' This is the same target as Elite's second copy, filled from the SmartSource
                ' version of GenericOptions.ini.
                RFPath = ("C:\ProgramData\Silver Bullet Technology\Ranger\Scanner Plug-ins\Burroughs-SmartPVA\GenericOptions.ini")
                File.Copy("C:\Quarevo\GenericOptions.ini", RFPath, True)
            End If
            ' Edge is the only type whose target lies under Program Files, so it is the only one
            ' that depends on the OS bitness.
            If _ScannerType = "Edge" Then
                If _Is64BitOperatingSystem() Then
                    RFPath = ("C:\Program Files (x86)\Silver Bullet Technology\Ranger\Scanner Plug-ins\SS_Edge\License.dat")
                    File.Copy("C:\Quarevo\License.dat", RFPath, True)
                End If
                If Not _Is64BitOperatingSystem() Then
                    RFPath = ("C:\Program Files\Silver Bullet Technology\Ranger\Scanner Plug-ins\SS_Edge\License.dat")
                    File.Copy("C:\Quarevo\License.dat", RFPath, True)
                End If
            End If
        Catch ex As Exception
            _ExceptionMessage = _ExceptionMessage & ("Ranger File Copy did NOT Complete!" + vbNewLine + ex.ToString()) & vbNewLine & vbNewLine
            ErrorMessage.UpdateErrors()
            _AddToLog("Ranger File Copy did NOT Complete - Exception")
        End Try

    End Sub


    ''' <summary>
    ''' Writes two MSI packages to the staging folder and runs each with msiexec /quiet in turn,
    ''' waiting for each. It then writes the image, inf, control and license files into the add-on
    ''' folder and a test page into the user's roaming AppData. Finally it registers the control,
    ''' starts ImageCopy, and opens the page in the browser, waiting until the user closes it. Any
    ''' exception skips the remaining actions and records two failure entries.
    ''' </summary>
    Public Sub ATiff()
        Dim ATiffpath As String = Nothing
        Dim appDataFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
        ' Per-user roaming AppData, so the test page belongs to the account running the installer.
        ' The browser launch below builds the same path again and must stay in step with this one.
        Dim filecreatePath As String = appDataFolder & "\Quarevo\Alternatiff\"
        Try
            IO.File.WriteAllBytes("C:\Quarevo\Alternatiff.msi", My.Resources.Alternatiff)
            IO.File.WriteAllBytes("C:\Quarevo\Alternatiff_Setup_NSI.msi", My.Resources.Alternatiff_Setup_NSI)
            Dim InstallationA As New Process
            InstallationA.StartInfo.FileName = ("msiexec")
            InstallationA.StartInfo.Arguments = ("/i C:\Quarevo\Alternatiff.msi /quiet")
            InstallationA.StartInfo.Verb = ("runas")
            InstallationA.Start()
            InstallationA.WaitForExit()
            Dim InstallationB As New Process
            InstallationB.StartInfo.FileName = ("msiexec")
            InstallationB.StartInfo.Arguments = ("/i C:\Quarevo\Alternatiff_Setup_NSI.msi /quiet")
            InstallationB.StartInfo.Verb = ("runas")
            InstallationB.Start()
            InstallationB.WaitForExit()
            ' The two tests are opposites, so ATiffpath is always set before the directory check
            ' below.
            If _Is64BitOperatingSystem() = True Then
                ATiffpath = "C:\Program Files (x86)\Zaltevel\Alternatiff\"
            End If
            If _Is64BitOperatingSystem() = False Then
                ATiffpath = "C:\Program Files\Zaltevel\Alternatiff\"
            End If

            If Not Directory.Exists(ATiffpath) Then
                Directory.CreateDirectory(ATiffpath)
            End If

            ' Saved in TIFF format whatever format the resource is stored in. Using disposes the
            ' image once it is written.
            Using ATimg As Image = My.Resources.Front
                ATimg.Save(ATiffpath & "Front.tif", Imaging.ImageFormat.Tiff)
            End Using
            IO.File.WriteAllText(ATiffpath & "alttiff.inf", My.Resources.alttiff)
            IO.File.WriteAllBytes(ATiffpath & "alttiff.ocx", My.Resources.alttiff1)
            IO.File.WriteAllBytes(ATiffpath & "alttifflicense.dat", My.Resources.alttifflicense)
            If Not Directory.Exists(filecreatePath) Then
                Directory.CreateDirectory(filecreatePath)
            End If
            IO.File.WriteAllText(filecreatePath & "InstallTiffViewer.html", My.Resources.InstallTiffViewer)
            ' Shell returns once regsvr32 has started, without waiting, so registration may still
            ' be running during the steps that follow. /s suppresses regsvr32's message box.
            Shell("regsvr32.exe /s " & """" & ATiffpath & "alttiff.ocx" & """", AppWinStyle.NormalFocus)
            If IO.File.Exists("C:\Quarevo\ImageCopy.exe") Then
                Dim ImageCopyp As New Process
                ImageCopyp.StartInfo.FileName = ("C:\Quarevo\ImageCopy.exe")
                ImageCopyp.StartInfo.Arguments = ("/S")
                ImageCopyp.StartInfo.Verb = ("runas")
                ImageCopyp.StartInfo.UseShellExecute = False
                ImageCopyp.StartInfo.RedirectStandardInput = False
                ImageCopyp.StartInfo.RedirectStandardOutput = False
                ImageCopyp.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                ImageCopyp.StartInfo.CreateNoWindow = True
                ImageCopyp.Start()
                ' ImageCopy is not waited on. A fixed 5 s pause gives it time before the browser
                ' opens.
                Threading.Thread.Sleep(5000)
            End If
            ' &= keeps the existing text and adds the instruction line. Install replaces the whole
            ' text after this step.
            MainInfoTB.Text &= vbNewLine & "Please Allow Blocked Content to View the Image and Close Internet Explorer"
            MainInfo.Update()
            If _Is64BitOperatingSystem() = True Then
                ' WaitForExit blocks Install until the user closes this browser window. If the
                ' browser is not at this path, Start throws and the catch records the failure.
                Dim IExploreP As Process = System.Diagnostics.Process.Start("C:\Program Files (x86)\Internet Explorer\iexplore.exe", appDataFolder & "\Quarevo\Alternatiff\InstallTiffViewer.html")
                IExploreP.WaitForExit()
            End If
            If _Is64BitOperatingSystem() = False Then
                Dim IExploreP As Process = System.Diagnostics.Process.Start("C:\Program Files\Internet Explorer\iexplore.exe", appDataFolder & "\Quarevo\Alternatiff\InstallTiffViewer.html")
                IExploreP.WaitForExit()
            End If
            _AddToLog("Alternatiff Installation Complete")
        Catch ex As Exception
            _ExceptionMessage = _ExceptionMessage & ("Alternatiff was NOT Installed!" + vbNewLine + ex.ToString()) & vbNewLine & vbNewLine
            ErrorMessage.UpdateErrors()
            _AddToLog("Alternatiff was NOT Installed - Exception")
            ' This second pair of entries is recorded on every failure in this method, whatever
            ' the exception was.
            _ExceptionMessage = _ExceptionMessage & "Alternatiff Installation did NOT Complete!" + vbNewLine + "File Did Not Exist" & vbNewLine & vbNewLine
            ErrorMessage.UpdateErrors()
            _AddToLog("Alternatiff Installation did NOT Complete - File Did Not Exist")
        End Try
    End Sub
    ''' <summary>
    ''' Writes the imaging libraries and an ActiveX control into the Windows Downloaded Program
    ''' Files folder, then registers the control. Writing under the Windows folder can fail without
    ''' administrator rights; any exception skips the remaining writes and the registration.
    ''' </summary>
    Public Sub EZInstall()
        Dim winSystemPath As String = "C:\Windows\Downloaded Program Files\"
        Try
            IO.File.WriteAllBytes(winSystemPath & "EZCurl.dll", My.Resources.EZCurl)
            IO.File.WriteAllBytes(winSystemPath & "EZDcx.dll", My.Resources.EZDcx)
            IO.File.WriteAllBytes(winSystemPath & "EZGif.dll", My.Resources.EZGif)
            IO.File.WriteAllBytes(winSystemPath & "EZJpeg.dll", My.Resources.EZJpeg)
            IO.File.WriteAllBytes(winSystemPath & "EZOcr.dll", My.Resources.EZOcr)
            IO.File.WriteAllBytes(winSystemPath & "EZPdf.dll", My.Resources.EZPdf)
            IO.File.WriteAllBytes(winSystemPath & "EZPng.dll", My.Resources.EZPng)
            IO.File.WriteAllBytes(winSystemPath & "EZSymbol.dll", My.Resources.EZSymbol)
            IO.File.WriteAllBytes(winSystemPath & "EZTiff.dll", My.Resources.EZTiff)
            IO.File.WriteAllText(winSystemPath & "EZTwainX.inf", My.Resources.EZTwainX)
            IO.File.WriteAllBytes(winSystemPath & "EZTwainX.ocx", My.Resources.EZTwainX1)
            _AddToLog("Copied over files for Deposit Review/CheckDepositEnabler")
            ' As in ATiff, Shell does not wait, so the log line after it means regsvr32 was
            ' started, not that registration finished.
            Shell("regsvr32.exe /s " & """" & winSystemPath & "EZTwainX.ocx" & """", AppWinStyle.NormalFocus)
            _AddToLog("Registered the ActiveX control ocx file for Deposit Review/CheckDepositEnabler")
        Catch ex As Exception
            _ExceptionMessage = _ExceptionMessage & ("Alternatiff was NOT Installed!" + vbNewLine + ex.ToString()) & vbNewLine & vbNewLine
            ErrorMessage.UpdateErrors()
            _AddToLog("Alternatiff was NOT Installed - Exception")
            _ExceptionMessage = _ExceptionMessage & "Alternatiff Installation did NOT Complete!" + vbNewLine + "File Did Not Exist" & vbNewLine & vbNewLine
            ErrorMessage.UpdateErrors()
            _AddToLog("Alternatiff Installation did NOT Complete - File Did Not Exist")
        End Try
    End Sub
    ''' <summary>
    ''' Deletes any earlier install folder, with all its contents, before running the staged setup
    ''' silently, so files from an earlier install do not remain. A locked file makes
    ''' Directory.Delete throw, and the setup is then skipped and the failure recorded.
    ''' </summary>
    Public Sub ZipTrc()
        Try
            If IO.File.Exists("C:\Quarevo\SetupZiptrc.exe") Then
                If _Is64BitOperatingSystem() Then
                    If Directory.Exists("C:\Program Files (x86)\Zaltevel\ZipTrc") Then
                        Directory.Delete("C:\Program Files (x86)\Zaltevel\ZipTrc", True)
                    End If
                End If
                If Not _Is64BitOperatingSystem() Then
                    If Directory.Exists("C:\Program Files\Zaltevel\ZipTrc") Then
                        Directory.Delete("C:\Program Files\Zaltevel\ZipTrc", True)
                    End If
                End If

                Dim ZipTraceP As New Process
                ZipTraceP.StartInfo.FileName = "C:\Quarevo\SetupZiptrc.exe"
                ZipTraceP.StartInfo.Arguments = ("/S")
                ZipTraceP.StartInfo.Verb = "runas"
                ZipTraceP.StartInfo.UseShellExecute = False
                ZipTraceP.StartInfo.RedirectStandardInput = False
                ZipTraceP.StartInfo.RedirectStandardOutput = False
                ZipTraceP.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                ZipTraceP.StartInfo.CreateNoWindow = True
                ZipTraceP.Start()
                ZipTraceP.WaitForExit()
                _AddToLog("ZipTrace Installation Complete")
            Else
                _ExceptionMessage = _ExceptionMessage & "ZipTrace Installation did NOT Complete!" + vbNewLine + "File Did Not Exist" & vbNewLine & vbNewLine
                ErrorMessage.UpdateErrors()
                _AddToLog("ZipTrace Installation did NOT Complete - File Did Not Exist")
            End If
        Catch ex As Exception
            _ExceptionMessage = _ExceptionMessage & ("ZipTrace was NOT Installed!" + vbNewLine + ex.ToString()) & vbNewLine & vbNewLine
            ErrorMessage.UpdateErrors()
            _AddToLog("ZipTrace was NOT Installed - Exception")
        End Try
    End Sub
    ''' <summary>
    ''' Runs the staged link setup silently and waits for it. A missing file is skipped without any
    ''' log line, and success is not logged either.
    ''' </summary>
    Public Sub MainLink()
        Try
            If IO.File.Exists("C:\Quarevo\Quarevo_WebCaptureLink_SCO1.exe") Then
                Dim MainLinkP As New Process
                MainLinkP.StartInfo.FileName = "C:\Quarevo\Quarevo_WebCaptureLink_SCO1.exe"
                MainLinkP.StartInfo.Arguments = ("/S")
                MainLinkP.StartInfo.Verb = "runas"
                MainLinkP.StartInfo.UseShellExecute = False
                MainLinkP.StartInfo.RedirectStandardInput = False
                MainLinkP.StartInfo.RedirectStandardOutput = False
                MainLinkP.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                MainLinkP.StartInfo.CreateNoWindow = True
                MainLinkP.Start()
                MainLinkP.WaitForExit()
            End If
        Catch ex As Exception
            _ExceptionMessage = _ExceptionMessage & ("WebCapture Link did NOT Create!" + vbNewLine + ex.ToString()) & vbNewLine & vbNewLine
            ErrorMessage.UpdateErrors()
            _AddToLog("WebCapture Link did NOT Create - Exception")
        End Try
    End Sub
    ''' <summary>
    ''' Unlike MainLink, this has no existence check. A missing file makes Start throw, and that is
    ''' recorded. Success is not logged.
    ''' </summary>
    Public Sub SupportPortal()
        Try
            Dim SupportPortalP As New Process
            SupportPortalP.StartInfo.FileName = "C:\Quarevo\Quarevo_SupportPortal.exe"
            SupportPortalP.StartInfo.Arguments = ("/S")
            SupportPortalP.StartInfo.Verb = "runas"
            SupportPortalP.StartInfo.UseShellExecute = False
            SupportPortalP.StartInfo.RedirectStandardInput = False
            SupportPortalP.StartInfo.RedirectStandardOutput = False
            SupportPortalP.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
            SupportPortalP.StartInfo.CreateNoWindow = True
            SupportPortalP.Start()
            SupportPortalP.WaitForExit()
        Catch ex As Exception
            _ExceptionMessage = _ExceptionMessage & ("Quarevo Support Link did NOT Create!" + vbNewLine + ex.ToString()) & vbNewLine & vbNewLine
            ErrorMessage.UpdateErrors()
            _AddToLog("Quarevo Support Link did NOT Create - Exception")
        End Try
    End Sub
    ''' <summary>
    ''' All keys are under HKEY_CURRENT_USER, so only the account running the installer gets these
    ''' entries. The text values are stored as DWORD numbers; "00000002" becomes 2. ActiveX then
    ''' writes its settings under Zones\2, the zone number given here.
    ''' </summary>
    Public Sub TrustedSites()
        Try
            My.Computer.Registry.CurrentUser.CreateSubKey("Software\Microsoft\Windows\CurrentVersion\Internet Settings\ZoneMap\Domains\capture-portal.example")
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Internet Settings\ZoneMap\Domains\capture-portal.example", "*", "00000002", Microsoft.Win32.RegistryValueKind.DWord)
            ' A fixed entry name, so running again overwrites the same range entry instead of
            ' adding another one.
            My.Computer.Registry.CurrentUser.CreateSubKey("Software\Microsoft\Windows\CurrentVersion\Internet Settings\ZoneMap\Ranges\Range99")
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Internet Settings\ZoneMap\Ranges\Range99", "*", "00000002", Microsoft.Win32.RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Internet Settings\ZoneMap\Ranges\Range99", ":Range", "10.206.*.*")
            My.Computer.Registry.CurrentUser.CreateSubKey("Software\Policies\Microsoft\Internet Explorer\BrowserEmulation\PolicyList")
            ' The value name and its data are the same text.
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Policies\Microsoft\Internet Explorer\BrowserEmulation\PolicyList", "capture-portal.example", "capture-portal.example")
            _AddToLog("Trusted Sites Complete")
        Catch ex As Exception
            _ExceptionMessage = _ExceptionMessage & ("Trusted Sites did NOT Complete!" + vbNewLine + ex.ToString()) & vbNewLine & vbNewLine
            ErrorMessage.UpdateErrors()
            _AddToLog("Trusted Sites did NOT Complete - Exception")
        End Try
    End Sub
    ''' <summary>
    ''' Writes security settings under Zones\2 of the current user, the zone that TrustedSites
    ''' assigns its entries to, plus two general Internet Settings values. All values are stored as
    ''' DWORD numbers.
    ''' </summary>
    Public Sub ActiveX()
        Try
            ' Only this value has its own Try. Its failure is logged and the writes below still
            ' run, whereas a failure in any later write stops the remaining ones and is recorded
            ' as a step failure.
            Try
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Internet Settings\Zones\2", "2702", "00000003", Microsoft.Win32.RegistryValueKind.DWord)
            Catch ex As Exception
                _AddToLog("Could Not Set ActiveX Filtering To Disable")
            End Try

            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Internet Settings\Zones\2", "1001", "00000000", Microsoft.Win32.RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Internet Settings\Zones\2", "1004", "00000001", Microsoft.Win32.RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Internet Settings\Zones\2", "1200", "00000000", Microsoft.Win32.RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Internet Settings\Zones\2", "1201", "00000001", Microsoft.Win32.RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Internet Settings\Zones\2", "1208", "00000000", Microsoft.Win32.RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Internet Settings\Zones\2", "1209", "00000001", Microsoft.Win32.RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Internet Settings\Zones\2", "1405", "00000000", Microsoft.Win32.RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Internet Settings\Zones\2", "1809", "00000003", Microsoft.Win32.RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Internet Settings\Zones\2", "2000", "00000000", Microsoft.Win32.RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Internet Settings\Zones\2", "2201", "00000000", Microsoft.Win32.RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Internet Settings\", "DisableCachingOfSSLPages", "00000000", Microsoft.Win32.RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Internet Settings\", "SyncMode5", "00000002", Microsoft.Win32.RegistryValueKind.DWord)
            _AddToLog("ActiveX Settings Complete")
        Catch ex As Exception
            _ExceptionMessage = _ExceptionMessage & ("ActiveX Setting Changes did NOT Complete!" + vbNewLine + ex.ToString()) & vbNewLine & vbNewLine
            ErrorMessage.UpdateErrors()
            _AddToLog("ActiveX Setting Changes did NOT Complete - Exception")
        End Try
    End Sub
    ''' <summary>
    ''' Writes under HKEY_LOCAL_MACHINE, which needs administrator rights. Without them, the first
    ''' SetValue throws and the remaining writes are skipped; the catch records the failure.
    ''' </summary>
    Public Sub SystemConfig()
        Try
            My.Computer.Registry.SetValue("HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\Services\USB\", "DisableSelectiveSuspend", "00000001", Microsoft.Win32.RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Ole", "LegacyAuthenticationLevel", "00000002", Microsoft.Win32.RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Ole", "LegacyImpersonationLevel", "00000002", Microsoft.Win32.RegistryValueKind.DWord)
            _AddToLog("System Config Changes Complete")
        Catch ex As Exception
            _ExceptionMessage = _ExceptionMessage & ("System Config Changes did NOT Complete!" + vbNewLine + ex.ToString()) & vbNewLine & vbNewLine
            ErrorMessage.UpdateErrors()
            _AddToLog("System Config Changes did NOT Complete - Exception")
        End Try
    End Sub
    ''' <summary>
    ''' Deletes the top-level files of C:\Quarevo; the bin folder and its files stay. The
    ''' installer's own exe is skipped in case it runs from this folder. A single failed delete is
    ''' ignored; only a failure to list the folder leads to a retry.
    ''' </summary>
    Public Sub CleanUp()
        Dim fileName As String = ""
        Try
            For Each currentFile As String In System.IO.Directory.GetFiles("C:\Quarevo\")
                fileName = Path.GetFileName(currentFile)
                If Not fileName = My.Application.Info.Title & ".exe" Then
                    Try
                        IO.File.Delete(currentFile)
                    Catch ex As Exception
                    End Try
                End If

            Next
            _AddToLog("CleanUp Complete")
        Catch ex As Exception
            ' Gives at most three attempts in a run, with _CleanUpCount at 0 and then 1 before
            ' each retry, and 5 s of waiting before each retry, about 10 s in total. The third
            ' failure gives up.
            If _CleanUpCount < 2 Then
                _AddToLog("Failed to CleanUp - Trying Again")
                _CleanUpCount += 1
                Threading.Thread.Sleep(5000)
                CleanUp()
            Else
                _AddToLog("CleanUp Failed")
                ' UpdateErrors is not called on this path, but the text still affects Install's
                ' final message, because Install checks _ExceptionMessage only after CleanUp
                ' returns.
                _ExceptionMessage = _ExceptionMessage & ("Ranger File Copy did NOT Complete!" + vbNewLine + ex.ToString()) & vbNewLine & vbNewLine
            End If

        End Try
    End Sub


    'Show the restart prompt
    Public Sub Restart()
        ' Show returns at once, so the prompt stays open after Install has finished.
        ReSt.Show()
    End Sub
    'Offer to uninstall Ranger if its folder is present
    Public Sub Uninstall()
        ' Looks for the vendor folder under the Program Files root that matches the OS bitness. If
        ' it is found, the method shows RangerUninstall on top of other windows and returns
        ' without calling Install. If not, it installs at once. Install begins by closing
        ' RangerUninstall.
        Dim UninstPath As String = ""
        If _Is64BitOperatingSystem() Then
            UninstPath = "C:\Program Files (x86)\Silver Bullet Technology"
        End If
        If Not _Is64BitOperatingSystem() Then
            UninstPath = "C:\Program Files\Silver Bullet Technology"
        End If
        If My.Computer.FileSystem.DirectoryExists(UninstPath) Then
            _AddToLog("Found Ranger Folder - " & UninstPath)
            ' This path does not call Install. Whatever follows the prompt happens outside this
            ' method.
            RangerUninstall.Show()
            RangerUninstall.TopMost = True
        Else
            Install()
        End If
    End Sub

    ''' <summary>
    ''' The first click animates the bar to 10, forces the log header out, and then goes to Install
    ''' or Uninstall depending on _ScannerType. Once _InstallStarted is set, a click only closes the
    ''' form.
    ''' </summary>
    Private Sub InstallButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InstallButton.Click
        If _InstallStarted = True Then
            Me.Close()
        Else
            MainInfoTB.Text = "Beginning Installation"
            MainInfo.Update()
            InstallButton.Text = "Installing..."
            InstallButton.Update()
            ProgressBar1.Value = 0
            ProgressBar1.Update()
            UpdateProgressBar(10)
            ' "CHECK" writes the header before any step logs a line, and reports at the start if
            ' the log folder cannot be written.
            _AddToLog("CHECK")
            If _ScannerType = "AdminNoScanner" Then
                Install()
            Else
                Uninstall()
            End If
        End If

    End Sub

    Private Sub ExtButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExtButton.Click
        ' Closes the form at any time. No step is checked or waited on here.
        Me.Close()
    End Sub

    Private Sub InstallInformationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InstallInformationToolStripMenuItem.Click
        ' Show is not modal, so the information window can stay open beside the main form.
        InstallInfo.Show()
    End Sub
End Class

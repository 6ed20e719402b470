''' <summary>
''' Drives the install both end to end and one step at a time, checking the day's install and error
''' logs, the files and registry values each step leaves, and which dialogs end up open. The
''' full-run test clicks Install once to run every step and once more to close the window. The other
''' tests call single steps such as UnPack, RangerFiles and RangerInstall on a new MainForm, or
''' write to the log directly through _AddToLog. Each body runs inside RunOnUiThread, so MainForm's
''' Shared fields start cleared and each test works in a fresh folder.
''' </summary>
Public Class InstallTests

    ''' <summary>
    ''' These are the success lines the steps write. The full run expects each one as a " - " entry
    ''' that ends a line, so if a step's success text changes, this list must change with it.
    ''' </summary>
    Private Shared ReadOnly StepLines As String() = {
        "UnPack Complete",
        "Copied over files for Deposit Review/CheckDepositEnabler",
        "Registered the ActiveX control ocx file for Deposit Review/CheckDepositEnabler",
        "Trusted Sites Complete",
        "ActiveX Settings Complete",
        "System Config Changes Complete"}

    <Fact>
    Public Sub InstallButtonRunsEveryStepAndEndsAtTheRestartPrompt()
        RunOnUiThread(
            Sub()
                Dim internetSettings As String = "Software\Microsoft\Windows\CurrentVersion\Internet Settings"
                ' Removing the key first, with False so a missing key is not an error, means any
                ' Internet Settings values read below were written by this run.
                My.Computer.Registry.CurrentUser.DeleteSubKeyTree(internetSettings, False)
                Dim form As MainForm = ShownMainForm()

                form.InstallButton.PerformClick()

                Dim log As String = InstallLog()
                ' Splitting on the header gives one more piece than it occurs, so for example "x
                ' Log For y" gives 2 pieces, which counts as 1. The header must appear once
                ' however many steps logged.
                Assert.Equal(1, log.Split({"Log For "}, StringSplitOptions.None).Length - 1)
                For Each stepLine As String In StepLines
                    ' Requiring the trailing newline means a step line followed by more text on
                    ' the same line does not match.
                    Assert.Contains(" - " & stepLine & Environment.NewLine, log)
                Next
                Dim licensePath As String = RangerFolder() & "\Ranger\Scanner Plug-ins\SS_Edge\License.dat"
                ' RunOnUiThread sets the scanner type to Edge, so the license must arrive byte for
                ' byte in the SS_Edge plug-in folder.
                Assert.Equal(File.ReadAllBytes("C:\Quarevo\License.dat"), File.ReadAllBytes(licensePath))
                ' Registry.GetValue returns Nothing for a missing key, or the given default
                ' (Nothing) for a missing value, so a step that never wrote one fails the
                ' comparison rather than throwing.
                Assert.Equal(2, My.Computer.Registry.GetValue("HKEY_CURRENT_USER\" & internetSettings & "\ZoneMap\Domains\capture-portal.example", "*", Nothing))
                Assert.Equal("10.206.*.*", My.Computer.Registry.GetValue("HKEY_CURRENT_USER\" & internetSettings & "\ZoneMap\Ranges\Range99", ":Range", Nothing))
                Assert.Equal(3, My.Computer.Registry.GetValue("HKEY_CURRENT_USER\" & internetSettings & "\Zones\2", "2702", Nothing))
                Assert.Equal(1, My.Computer.Registry.GetValue("HKEY_CURRENT_USER\" & internetSettings & "\Zones\2", "1201", Nothing))
                Assert.Equal(1, My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\Services\USB", "DisableSelectiveSuspend", Nothing))
                Assert.Equal(2, My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Ole", "LegacyImpersonationLevel", Nothing))
                Dim viewerPage As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Quarevo\Alternatiff\InstallTiffViewer.html"
                ' The viewer page in the roaming application data folder must equal the embedded
                ' resource text exactly.
                Assert.Equal(Global.FennoRix.My.Resources.InstallTiffViewer, File.ReadAllText(viewerPage))
                Dim standIns As String = File.ReadAllText("stand-ins.log")
                ' A pattern is used because the Program Files part differs by bitness. [^\n]*
                ' keeps the match on one line, and each recorded command ends with a bare LF.
                Assert.Matches("regsvr32\.exe /s C:\\Program Files[^\n]*\\Zaltevel\\Alternatiff\\alttiff\.ocx\n", standIns)
                Assert.Contains("regsvr32.exe /s C:\Windows\Downloaded Program Files\EZTwainX.ocx" & vbLf, standIns)

                ' The error log must hold its header, a blank line and the whole accumulated
                ' _ExceptionMessage.
                Assert.Contains("Exception Log: " & vbNewLine & vbNewLine & MainForm._ExceptionMessage, ReadLog("ErrorLog"))
                Dim errors As ErrorMessage = OpenForm(Of ErrorMessage)()
                Assert.True(errors.Visible)
                ' CleanUp's last failure goes to the logs only; every earlier one reached the window.
                Dim cleanUpFailure As Integer = MainForm._ExceptionMessage.LastIndexOf("Ranger File Copy did NOT Complete!")
                ' The run must record a cleanup copy failure, or LastIndexOf returns -1 and
                ' Substring(0, -1) throws. If the message is A followed by that failure, the
                ' window must show exactly A.
                Assert.Equal(MainForm._ExceptionMessage.Substring(0, cleanUpFailure), errors.ErrorsTB.Text)
                ' A finished run leaves the restart prompt open and renames the button Complete.
                Assert.True(OpenForm(Of ReSt)().Visible)
                Assert.Equal("Complete", form.InstallButton.Text)

                ' A second click on Complete disposes the main window instead of installing again.
                form.InstallButton.PerformClick()
                Assert.True(form.IsDisposed)
            End Sub)
    End Sub

    <Fact>
    Public Sub AdminNoScannerSkipsTheRangerStepsAndTheRangerFolderCheck()
        RunOnUiThread(
            Sub()
                ' The folder exists so that skipping the check is visible: with any other scanner
                ' type it would log Found Ranger Folder and open the uninstall dialog.
                Directory.CreateDirectory(RangerFolder())
                MainForm._ScannerType = "AdminNoScanner"
                Dim form As MainForm = ShownMainForm()

                form.InstallButton.PerformClick()

                Dim log As String = InstallLog()
                Assert.DoesNotContain("Found Ranger Folder", log)
                Assert.DoesNotContain("Ranger Driver", log)
                Assert.DoesNotContain("Ranger Remote", log)
                Assert.DoesNotContain("Ranger File Copy", log)
                Assert.Contains("UnPack Complete", log)
                ' Reaching Complete on this one click shows that no dialog interrupted the run.
                Assert.Equal("Complete", form.InstallButton.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub EachScannerTypeWritesAndCopiesOnlyItsOwnIniFiles()
        Dim plugIns As String = "C:\ProgramData\Silver Bullet Technology\Ranger\Scanner Plug-ins\"
        ' Elite and SmartSource share the GenericOptions.ini source and target paths but expect
        ' different resource text.
        Dim iniFiles = {
            (ScannerType:="CR135-CR190", Source:="C:\Quarevo\Canon-CR135iCR190i.ini", Target:=plugIns & "Canon-CR135iCR190i\Canon-CR135iCR190i.ini", Resource:=Global.FennoRix.My.Resources.Canon_CR135iCR190i),
            (ScannerType:="CX30", Source:="C:\Quarevo\DigitalCheck-TSSeries.ini", Target:=plugIns & "DigitalCheck-TSSeries\DigitalCheck-TSSeries.ini", Resource:=Global.FennoRix.My.Resources.DigitalCheck_TSSeries),
            (ScannerType:="Panini", Source:="C:\Quarevo\Panini-VisionAPI.ini", Target:=plugIns & "Panini-VisionAPI\Panini-VisionAPI.ini", Resource:=Global.FennoRix.My.Resources.Panini_VisionAPI),
            (ScannerType:="Elite", Source:="C:\Quarevo\Burroughs-SmartPVA.ini", Target:=plugIns & "Burroughs-SmartPVA\Burroughs-SmartPVA.ini", Resource:=Global.FennoRix.My.Resources.Burroughs_SmartPVA_Elite),
            (ScannerType:="Elite", Source:="C:\Quarevo\GenericOptions.ini", Target:=plugIns & "Burroughs-SmartPVA\GenericOptions.ini", Resource:=Global.FennoRix.My.Resources.GenericOptions_Elite),
            (ScannerType:="SmartSource", Source:="C:\Quarevo\GenericOptions.ini", Target:=plugIns & "Burroughs-SmartPVA\GenericOptions.ini", Resource:=Global.FennoRix.My.Resources.GenericOptions_PVA)}
        RunOnUiThread(
            Sub()
                ' Distinct yields five runs (CR135-CR190, CX30, Panini, Elite, SmartSource). Each
                ' run gets its own folder and a new MainForm, so one type's files cannot satisfy
                ' another type's check.
                For Each scannerType As String In iniFiles.Select(Function(ini) ini.ScannerType).Distinct()
                    NewWorkFolder()
                    MainForm._ScannerType = scannerType
                    Dim form As New MainForm()

                    form.UnPack()
                    form.RangerFiles()

                    ' _ExceptionMessage is not reset between runs, so this fails if any earlier
                    ' type recorded a failure too.
                    Assert.Null(MainForm._ExceptionMessage)
                    Dim own = iniFiles.Where(Function(ini) ini.ScannerType = scannerType).ToList()
                    For Each ini In own
                        Assert.Equal(ini.Resource, File.ReadAllText(ini.Source))
                        Assert.Equal(ini.Resource, File.ReadAllText(ini.Target))
                    Next
                    ' Another type's files must be absent unless this type owns the same source.
                    ' For SmartSource, only Burroughs-SmartPVA.ini is checked; the shared
                    ' GenericOptions entry is skipped.
                    For Each ini In iniFiles.Where(Function(other) other.ScannerType <> scannerType AndAlso Not own.Any(Function(mine) mine.Source = other.Source))
                        Assert.False(File.Exists(ini.Source), scannerType & " wrote " & ini.Source)
                        Assert.False(File.Exists(ini.Target), scannerType & " copied " & ini.Target)
                    Next
                Next
            End Sub)
    End Sub

    <Fact>
    Public Sub RangerInstallRunsTheInstallerAndReportsAMissingOne()
        RunOnUiThread(
            Sub()
                Dim installer As String = Path.Combine(Environment.CurrentDirectory, "ranger-driver.sh")
                ' A shell script that exits with code 0 acts as the installer, and chmod makes it
                ' executable.
                File.WriteAllText(installer, "#!/bin/sh" & vbLf & "exit 0" & vbLf)
                Process.Start("chmod", "+x """ & installer & """").WaitForExit()
                Dim form As New MainForm()

                MainForm._Installer = installer
                form.RangerInstall()
                Assert.Contains("Ranger Driver Installation Complete", InstallLog())
                Assert.Null(MainForm._ExceptionMessage)

                ' A path that does not exist must be recorded in _ExceptionMessage and in the log,
                ' not thrown out of RangerInstall.
                MainForm._Installer = installer & ".missing"
                form.RangerInstall()
                Assert.Contains("File Did Not Exist", MainForm._ExceptionMessage)
                Assert.Contains("Ranger Driver Installation did NOT Complete - File Did Not Exist", InstallLog())
            End Sub)
    End Sub

    <Fact>
    Public Sub CheckWritesOnlyTheHeader()
        RunOnUiThread(
            Sub()
                ' CHECK only creates the day's log: the file gets its header (six non-empty lines,
                ' the "Log For" line second), and CHECK itself is never written as an entry.
                MainForm._AddToLog("CHECK")

                Dim lines As String() = InstallLog().Split({Environment.NewLine}, StringSplitOptions.RemoveEmptyEntries)
                Assert.Contains("Log For ", lines(1))
                Assert.Equal(6, lines.Length)
                Assert.DoesNotContain(lines, Function(line) line.Contains("CHECK"))
            End Sub)
    End Sub

    <Fact>
    Public Sub AnUnwritableLogFolderIsReportedOnceByCheck()
        RunOnUiThread(
            Sub()
                ' A plain file where the log folder belongs makes creating the log fail.
                File.WriteAllText("C:\ProgramData\Quarevo", "")

                MainForm._AddToLog("CHECK")
                Assert.Equal("Cannot Create/Append Log Files in C:\ProgramData\", MainForm._ExceptionMessage)
                ' The single failure is also pushed to the error window at once.
                Assert.Equal(MainForm._ExceptionMessage, OpenForm(Of ErrorMessage)().ErrorsTB.Text)

                MainForm._AddToLog("UnPack Complete")
                MainForm._AddToErrorLog("Exception Log: ")
                ' Later calls to the install and error logs add nothing more, so the folder
                ' failure is reported only once.
                Assert.Equal("Cannot Create/Append Log Files in C:\ProgramData\", MainForm._ExceptionMessage)
            End Sub)
    End Sub
End Class

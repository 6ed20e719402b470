Imports System.Runtime.ExceptionServices
Imports System.Threading

''' <summary>
''' Runs each test as the program runs: on an STA thread of its own (so MainForm and the other
''' forms get fresh default instances), in a fresh working folder, with MainForm's Shared fields
''' back at their first values. The runner moves to the test assembly's folder, so the working
''' folders are made under a new folder in the temp folder.
''' </summary>
Friend Module TestHost
    Private ReadOnly Root As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
    Private FolderCount As Integer

    ''' <summary>Makes a new empty folder the working folder, where the C:\ paths land.</summary>
    Friend Sub NewWorkFolder()
        FolderCount += 1
        Dim folder As String = Path.Combine(Root, "case" & FolderCount)
        Directory.CreateDirectory(folder)
        Environment.CurrentDirectory = folder
    End Sub

    Friend Sub RunOnUiThread(ByVal body As Action)
        Dim failure As Exception = Nothing
        Dim worker As New Thread(
            Sub()
                Try
                    NewWorkFolder()
                    MainForm._ScannerType = "Edge"
                    MainForm._Installer = "C:\Quarevo\Ranger.exe"
                    MainForm._InstallStarted = False
                    MainForm._LogStarted = False
                    MainForm._ErrorLogStarted = False
                    MainForm._ErrorLogError = False
                    MainForm._CleanUpCount = 0
                    MainForm._ExceptionMessage = Nothing
                    body()
                Catch ex As Exception
                    failure = ex
                Finally
                    For Each openForm As Form In Application.OpenForms.Cast(Of Form)().ToList()
                        openForm.Dispose()
                    Next
                End Try
            End Sub)
        worker.SetApartmentState(ApartmentState.STA)
        worker.Start()
        worker.Join()
        If failure IsNot Nothing Then ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    ''' <summary>The program's main window as the program itself creates it, shown.</summary>
    Friend Function ShownMainForm() As MainForm
        Dim form As MainForm = Global.FennoRix.My.MyProject.Forms.MainForm
        form.Show()
        Return form
    End Function

    Friend Function OpenForm(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T)().Single()
    End Function

    ''' <summary>Today's log of the given kind (InstallLog or ErrorLog), or "" when none was written.</summary>
    Friend Function ReadLog(ByVal kind As String) As String
        Dim logPath As String = "C:\ProgramData\Quarevo\Quarevo_" & DateTime.Now.ToString("yyyyMMdd") & "_" & kind & ".txt"
        Return If(File.Exists(logPath), File.ReadAllText(logPath), "")
    End Function

    Friend Function InstallLog() As String
        Return ReadLog("InstallLog")
    End Function

    Friend Function RangerFolder() As String
        Return If(MainForm._Is64BitOperatingSystem(), "C:\Program Files (x86)\Silver Bullet Technology", "C:\Program Files\Silver Bullet Technology")
    End Function
End Module

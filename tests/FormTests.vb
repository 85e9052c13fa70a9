'Задания установщика через Form1, как их соединяет сама программа, на настоящем PostgreSQL
Public Class FormTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit makes a new instance per test, so each test gets a fresh form, timer and message list.
    ''' </summary>
    Private ReadOnly form As New Form1
    ''' <summary>
    ''' A Windows Forms timer ticks only while messages are pumped, which happens in WaitUntil and
    ''' in the modal loop of an open message box.
    ''' </summary>
    Private ReadOnly boxes As New Timer With {.Interval = 100}
    Private ReadOnly messages As New List(Of String)
    ''' <summary>
    ''' Counts finished bw_updateStatus runs; AndWaitStatus waits for this number to grow.
    ''' </summary>
    Private statuses As Integer

    Public Sub New()
        Reset()
        AddHandler form.bw_updateStatus.RunWorkerCompleted, Sub() statuses += 1
        AddHandler boxes.Tick, AddressOf AnswerMessageBox
        boxes.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        boxes.Dispose()
        form.Dispose()
        ' Reset runs again after disposing, so the machine is left with nothing installed.
        Reset()
    End Sub

    'Отвечает "Да" на окно сообщения программы и запоминает его текст
    Private Sub AnswerMessageBox(sender As Object, e As EventArgs)
        ' ToList copies the forms because answering a box closes it and changes OpenForms.
        For Each box As Form In Application.OpenForms.Cast(Of Form).ToList
            ' A box that already has a DialogResult is skipped, so a box still open at the next
            ' tick is not recorded twice.
            If box IsNot form AndAlso box.DialogResult = DialogResult.None Then
                ' The box type must have a non-public instance field msgbox_text; otherwise
                ' GetField returns Nothing and this line throws.
                messages.Add(box.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box))
                ' Setting DialogResult on a modal form closes it and returns Yes to the code that
                ' showed it.
                box.DialogResult = DialogResult.Yes
            End If
        Next
    End Sub

    Private Sub WaitUntil(condition As Func(Of Boolean))
        Dim watch As Stopwatch = Stopwatch.StartNew
        ' DoEvents lets the form handle its events while the test waits; the assert fails the test
        ' after 60 seconds.
        While Not condition()
            Assert.True(watch.Elapsed < TimeSpan.FromSeconds(60), "timed out")
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

    'Выполняет действие и ждёт, пока программа заново проверит состояние
    Private Sub AndWaitStatus(action As Action)
        ' The count is taken before the action, so a check that finishes during the action still
        ' counts.
        Dim before As Integer = statuses
        action()
        WaitUntil(Function() statuses > before)
    End Sub

    Private Function EnabledButtons() As String
        ' Names come in the fixed order setup, update, delete, start, for example 'btn_delete
        ' btn_start' after an install.
        Return String.Join(" ", {form.btn_setup, form.btn_update, form.btn_delete, form.btn_start}.Where(Function(b) b.Enabled).Select(Function(b) b.Name))
    End Function

    Private Sub PublishApp(version As String)
        ' readme.txt holds the version text, so the installed folder shows which version was put
        ' there.
        Publish(version, "Tachograph Master.exe", MakeApp(version), "readme.txt", Text.Encoding.UTF8.GetBytes(version))
    End Sub

    Private Sub OpenAndInstall(version As String)
        PublishApp(version)
        ' Showing the form starts a status check, and the install click then waits for the check
        ' that follows it.
        AndWaitStatus(AddressOf form.Show)
        AndWaitStatus(AddressOf form.btn_setup.PerformClick)
    End Sub

    'Процесс с именем приложения (копия sleep)
    Private Function StartRunningApp() As Process
        Dim file As String = Path.Combine(Path.GetTempPath(), "Tachograph Master")
        ' A copy of sleep named 'Tachograph Master' gives a process with the app's name that lives
        ' 60 seconds, long enough for the installer to find and close it.
        IO.File.Copy("/bin/sleep", file, True)
        Return Process.Start(file, "60")
    End Function

    Private Shared Function TempFolders() As String()
        ' These are GUID-named temp folders, like the ones MakeApp creates; comparing the lists
        ' before and after an install shows whether any were left.
        Return Directory.GetDirectories(Path.GetTempPath()).Where(Function(d) Guid.TryParse(Path.GetFileName(d), Nothing)).ToArray
    End Function

    <Fact>
    Public Sub StatusShowsPublishedVersionAndEnablesInstallOnly()
        PublishApp("1.2.0.0")
        AndWaitStatus(AddressOf form.Show)

        Assert.Equal("1.2.0.0", form.lbl_version_remote.Text)
        Assert.Equal("--", form.lbl_version_locale.Text)
        Assert.Equal("btn_setup", EnabledButtons())
        Assert.Empty(messages)
    End Sub

    <Fact>
    Public Sub StatusReportsWhenNothingIsPublished()
        AndWaitStatus(AddressOf form.Show)
        WaitUntil(Function() messages.Any)

        Assert.Equal({"Не удалось получить данные обновления приложения"}, messages)
    End Sub

    <Fact>
    Public Sub StatusReportsConnectionError()
        Dim settings As Installer_TacoMaster.My.MySettings = Installer_TacoMaster.My.MySettings.Default
        Dim connectionString As String = settings.ConnectionString
        ' Nothing listens on port 1, so the status check fails to connect; Finally restores the
        ' setting for later tests.
        settings.Item("ConnectionString") = "Host=localhost;Port=1;Database=tacomaster;Username=tacomaster;Password=tacomaster"
        Try
            AndWaitStatus(AddressOf form.Show)
            WaitUntil(Function() messages.Any)
        Finally
            settings.Item("ConnectionString") = connectionString
        End Try

        Assert.Contains("Failed to connect", messages.Single)
    End Sub

    <Fact>
    Public Sub InstallClosesRunningAppThenPutsFilesAndShortcuts()
        Dim running As Process = StartRunningApp()
        Dim tempBefore As String() = TempFolders()
        OpenAndInstall("1.2.0.0")

        Assert.StartsWith("Необходимо закрыть приложение ""Tachograph Master""", messages.Single)
        Assert.True(running.HasExited)
        Assert.Equal("1.2.0.0", IO.File.ReadAllText(Path.Combine(InstallDir, "readme.txt")))
        Assert.True(IO.File.Exists(Path.Combine(InstallDir, "Tachograph Master.exe")))
        ' The shortcut is read as text because WshShortcut.Save writes plain TargetPath=,
        ' Description= and IconLocation= lines.
        Assert.Contains("TargetPath=" & Path.Combine(InstallDir, "Tachograph Master.exe"), IO.File.ReadAllText(DesktopShortcut))
        Assert.True(IO.File.Exists(ProgramsShortcut))
        Assert.Equal(tempBefore, TempFolders())
        Assert.Equal("1.2.0.0", form.lbl_version_locale.Text)
        Assert.Equal("btn_delete btn_start", EnabledButtons())

        'Убитый процесс освобождается
        Dim killed As Process = StartRunningApp()
        form.GetType().GetMethod("KillProcesses", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, {killed})
        ' HasExited throws when the Process object is no longer tied to a process, as after Close.
        Assert.Throws(Of InvalidOperationException)(Function() killed.HasExited)
    End Sub

    <Fact>
    Public Sub UpdateReplacesFilesWhenHigherVersionIsPublished()
        OpenAndInstall("1.9.0.0")
        PublishApp("1.10.0.0")
        'Проверка состояния по таймеру программы
        AndWaitStatus(Sub() form.tmr_restart.Interval = 100)
        ' The interval goes back to a minute so that no further timed check changes the state the
        ' asserts read.
        form.tmr_restart.Interval = 60000
        Assert.Equal("btn_update btn_delete btn_start", EnabledButtons())

        AndWaitStatus(AddressOf form.btn_update.PerformClick)

        Assert.Equal("1.10.0.0", IO.File.ReadAllText(Path.Combine(InstallDir, "readme.txt")))
        Assert.Equal("1.10.0.0", form.lbl_version_locale.Text)
        Assert.Equal("1.10.0.0", form.lbl_version_remote.Text)
        Assert.Equal("btn_delete btn_start", EnabledButtons())
    End Sub

    <Fact>
    Public Sub StartRunsInstalledApp()
        OpenAndInstall("1.2.0.0")

        AndWaitStatus(AddressOf form.btn_start.PerformClick)

        WaitUntil(Function() IO.File.Exists(StartedMarker))
        Assert.Empty(messages)
    End Sub

    <Fact>
    Public Sub UninstallClosesRunningAppThenRemovesFilesAndShortcuts()
        OpenAndInstall("1.2.0.0")
        Dim running As Process = StartRunningApp()

        AndWaitStatus(AddressOf form.btn_delete.PerformClick)

        Assert.StartsWith("Программа ""Tachograph Master"" будет полностью удалена.", messages.Single)
        Assert.True(running.HasExited)
        ' The install folder may remain, but it must hold no files.
        Assert.Empty(Directory.GetFiles(InstallDir))
        Assert.False(IO.File.Exists(DesktopShortcut))
        Assert.False(IO.File.Exists(ProgramsShortcut))
        Assert.Equal("--", form.lbl_version_locale.Text)
        Assert.Equal("btn_setup", EnabledButtons())
    End Sub

    <Fact>
    Public Sub InstallRefusesFileNameLeavingTempFolder()
        ' Combining '../x' with a temp folder points outside it; the asserts check that the
        ' install was refused before anything reached InstallDir or x in the temp path.
        Publish("1.2.0.0", "Tachograph Master.exe", MakeApp("1.2.0.0"), "../x", New Byte() {1})
        AndWaitStatus(AddressOf form.Show)

        AndWaitStatus(AddressOf form.btn_setup.PerformClick)

        Assert.Equal({"Недопустимое имя файла: ../x"}, messages)
        Assert.False(Directory.Exists(InstallDir))
        Assert.False(IO.File.Exists(Path.Combine(Path.GetTempPath(), "x")))
    End Sub

End Class

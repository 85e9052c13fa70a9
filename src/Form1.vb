Imports System.ComponentModel
Imports System.IO
Imports IWshRuntimeLibrary
Public Class Form1

    'Название исполняемого файла
    Private Const APP_FILE_NAME As String = "Tachograph Master.exe"
    'Название процесса
    Private Const APP_NAME As String = "Tachograph Master"
    'Название иконок
    Private Const SHORTCUT_NAME As String = "Тахограф мастер.lnk"
    Private Const SHORTCUT_DESCRIPTION As String = "Запуск Тахограф-мастер"

#Region "Load interface data"
    ''' <summary>
    ''' Only the overall label and bar stay available at start. The background status check then
    ''' fills in both versions and sets which buttons are enabled.
    ''' </summary>
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        'Скрываем все компоненты кроме Верхних
        lbl_step.Visible = False
        pb_step.Visible = False


        'Запрашиваем данные для обновлений
        bw_updateStatus.RunWorkerAsync()
    End Sub


    'Обновим общую заметку о состоянии программы
    Private Sub bw_updateStatus_ProgressChanged(sender As Object, e As ProgressChangedEventArgs) Handles bw_updateStatus.ProgressChanged


        ' BackgroundWorker raises ProgressChanged on the thread that started it, so the controls
        ' can be changed here directly. The values arriving are 33, 66 and 100, reported from
        ' DoWork.
        lbl_share.Text = "Обновление данных"
        lbl_share.Visible = True

        lbl_step.Visible = False

        pb_share.Value = e.ProgressPercentage
        pb_step.Visible = False

    End Sub

    'Получим данные
    Private Sub bw_updateStatus_DoWork(sender As Object, e As DoWorkEventArgs) Handles bw_updateStatus.DoWork
        ' DoWork touches no controls. It gathers everything into a DataInfo that reaches
        ' RunWorkerCompleted through e.Result.
        Dim db As New DB_App
        Dim di As New DataInfo

        Try

            bw_updateStatus.ReportProgress(33)
            di.RemoteVersion = db.GetRemoteVersion

            bw_updateStatus.ReportProgress(66)
            ' The local version is taken from the version resource of the installed executable.
            ' When the file is absent, LocalVersion is left unset, and that later decides which
            ' buttons are enabled.
            Dim file As New IO.FileInfo(GetAppLocale())
            If file.Exists Then
                Dim infoVersion As FileVersionInfo = FileVersionInfo.GetVersionInfo(file.FullName)
                ' New Version throws on a missing or unparsable FileVersion string, and that lands
                ' in the Catch like any other failure.
                di.LocalVersion = New Version(infoVersion.FileVersion)
            End If

            bw_updateStatus.ReportProgress(100)
            e.Result = di

        Catch ex As Exception
            ' Failures are turned into a message instead of escaping DoWork, and e.Result is set
            ' on both paths so the completed handler always gets a DataInfo.
            di.ErrorMessage = ex.Message
            e.Result = di
        End Try
    End Sub

    'Заполним интерфейс данными
    Private Sub bw_updateStatus_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles bw_updateStatus.RunWorkerCompleted

        'Скрываем всю статистику
        StatusClear()

        If e.Result IsNot Nothing Then
            Try
                Dim di As DataInfo = e.Result

                ' Rethrowing sends the error to the single MsgBox in the Catch. Every button
                ' assignment below is then skipped, so the buttons keep whatever state the last
                ' action left.
                If di.ErrorMessage IsNot Nothing Then
                    Throw New ArgumentException(di.ErrorMessage)
                End If

                btn_delete.Enabled = di.LocalVersion IsNot Nothing
                btn_start.Enabled = di.LocalVersion IsNot Nothing

                If di.RemoteVersion IsNot Nothing Then
                    lbl_version_remote.Text = di.RemoteVersion.ToString
                Else
                    lbl_version_remote.Text = "--"
                End If

                If di.LocalVersion IsNot Nothing Then
                    lbl_version_locale.Text = di.LocalVersion.ToString
                Else
                    lbl_version_locale.Text = "--"
                End If

                If di.RemoteVersion IsNot Nothing AndAlso di.LocalVersion IsNot Nothing AndAlso di.RemoteVersion > di.LocalVersion Then
                    btn_setup.Enabled = False
                    btn_update.Enabled = True

                ElseIf di.RemoteVersion IsNot Nothing AndAlso di.LocalVersion IsNot Nothing AndAlso di.RemoteVersion = di.LocalVersion Then
                    btn_setup.Enabled = False
                    btn_update.Enabled = False

                ElseIf di.RemoteVersion IsNot Nothing Then
                    btn_setup.Enabled = True
                    btn_update.Enabled = False

                Else
                    Throw New ArgumentException("Не удалось получить данные обновления приложения")
                End If

            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
    End Sub

    Private Sub tmr_restart_Tick(sender As Object, e As EventArgs) Handles tmr_restart.Tick
        ' RunWorkerAsync throws InvalidOperationException on a busy worker, so the timer only
        ' starts a check when none is running.
        If Not bw_updateStatus.IsBusy Then
            bw_updateStatus.RunWorkerAsync()
        End If
    End Sub
#End Region

#Region "Get Path Info"
    Private Function GetAppLocale() As String
        Return My.Computer.FileSystem.CombinePath(GetAppLocalePath(), APP_FILE_NAME)
    End Function

    ''' <summary>
    ''' No return type is declared, so this returns an Object holding the path string.
    ''' </summary>
    Private Function GetAppLocalePath()
        Return My.Computer.FileSystem.CombinePath(My.Computer.FileSystem.SpecialDirectories.ProgramFiles, "TachoMaster")
    End Function

    Private Function GetShortcutPath_Desktop() As String
        Return My.Computer.FileSystem.CombinePath(My.Computer.FileSystem.SpecialDirectories.Desktop, Form1.SHORTCUT_NAME)
    End Function

    Private Function GetShortcutPath_Start() As String
        Return My.Computer.FileSystem.CombinePath(My.Computer.FileSystem.SpecialDirectories.Programs, Form1.SHORTCUT_NAME)
    End Function
#End Region

#Region "GUI"
    'Обнуление теста и прогресс-баров
    Private Sub StatusClear()
        lbl_share.Visible = False
        lbl_step.Visible = False
        pb_share.Visible = False
        pb_step.Visible = False
    End Sub

    'Блокировка интерфейса
    Private Sub BlockedInterface()
        btn_delete.Enabled = False
        btn_setup.Enabled = False
        btn_start.Enabled = False
        btn_update.Enabled = False
    End Sub

    ''' <summary>
    ''' One handler serves both setup and update; they run identical steps and differ only in the
    ''' heading chosen from the sender's name. Files are downloaded into a fresh temp folder, copied
    ''' into the install folder, and then shortcuts are created.
    ''' </summary>
    Private Async Sub btn_setup_Click(sender As Object, e As EventArgs) Handles btn_setup.Click, btn_update.Click


        ' A GUID folder name gives each run its own temp directory.
        Dim dirTemp As String = My.Computer.FileSystem.CombinePath(My.Computer.FileSystem.SpecialDirectories.Temp, Guid.NewGuid().ToString)

        Dim dDirTemp As New DirectoryInfo(dirTemp)
        dDirTemp.Create()

        Dim db As New DB_App()

#Region "Processing"
        Try

            'Блокируем интерфейс
            BlockedInterface()

            'Обнуляем инфографику и ШАГ-прогресса
            StatusClear()

            'Инициализируем счетчики прогресса
            Dim [step] As Integer = 1
            ' The overall bar shows step out of tStep as a percentage, e.g. step 2 of 10 gives 20.
            Dim tStep As Integer = 10


            'Обновим данные в комментариях
            If CType(sender, Control).Name = "btn_setup" Then
                lbl_share.Text = $"Установка {APP_NAME}"
            Else
                lbl_share.Text = $"Обновление {APP_NAME}"
            End If
            lbl_share.Visible = True
            pb_share.Value = 0
            pb_share.Visible = True

            lbl_step.Text = "Закрытие запущенных процессов"
            pb_step.Value = 0
            lbl_step.Visible = True
            pb_step.Visible = True


            '**** Закрыть все процессы, если они есть ****
            If Await AppRunningAsync() Then

                If MsgBox($"Необходимо закрыть приложение ""{APP_NAME}""{ControlChars.CrLf}" +
                          $"Если продолжить - приложение будет закрыто принудительно, все не сохраненные данные будут потеряны.{ControlChars.CrLf}" +
                          $"Продолжить?",
                    MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then

                    ' Exit Try skips every remaining step, but the Finally block still runs: the
                    ' status refresh and the temp folder removal.
                    Exit Try
                End If

                Dim processes() As Process = GetProcesses()
                For i As Integer = 0 To processes.Count - 1
                    ' Example: with 3 processes the step bar reads 33, 67, 100, because CInt
                    ' rounds 66.67 to 67.
                    pb_step.Value = CInt((i + 1) / processes.Count * 100)
                    KillProcesses(processes(i))
                Next
            End If

            [step] += 1
            pb_share.Value = CInt([step] / tStep * 100)

            '**** Загрузка файлов ****
            Dim lblMsg As String = "Загрузка файлов: "
            lbl_step.Text = lblMsg
            pb_step.Value = 0

            ' The remote version is queried again here, and the file list belongs to that version.
            Dim fn As List(Of FileName) = db.GetFileNames(db.GetRemoteVersion)

            For i As Integer = 0 To fn.Count - 1
                lbl_step.Text = lblMsg + fn(i).Name
                pb_step.Value = CInt((i + 1) / fn.Count * 100)
                ' The loop runs on the UI thread, so DoEvents lets the form repaint between
                ' downloads.
                Application.DoEvents()

                Dim buffer As Byte() = db.GetFileData(fn(i).Id)

                CreateFile(buffer, dDirTemp, fn(i))
            Next

            [step] += 1
            pb_share.Value = CInt([step] / tStep * 100)


            '**** копирование файлов ****
            lblMsg = "Копирование файлов: "
            lbl_step.Text = lblMsg
            pb_step.Value = 0

            Dim dDirLocale As New DirectoryInfo(GetAppLocalePath())
            If Not dDirLocale.Exists Then
                dDirLocale.Create()
            End If

            ' GetFiles without options lists only files directly in the temp folder.
            Dim files As FileInfo() = dDirTemp.GetFiles()

            For i As Integer = 0 To files.Count - 1
                FileCopy(files(i).FullName, My.Computer.FileSystem.CombinePath(dDirLocale.FullName, files(i).Name))
            Next

            [step] += 1
            pb_share.Value = CInt([step] / tStep * 100)


            '*** Удаление папки с временными файлами ****
            lblMsg = "Удаление временных файлов: "
            pb_step.Value = 0
            ' Only the files are removed here; the Finally block later deletes the folder itself.
            If dDirTemp.Exists Then
                For i As Integer = 0 To files.Count - 1
                    pb_step.Value = CInt((i + 1) / files.Count * 100)
                    Application.DoEvents()

                    files(i).Delete()
                Next
            End If

            [step] += 1
            pb_share.Value = CInt([step] / tStep * 100)


            '**** Создадим иконки ****
            lblMsg = "Создание иконок: "
            pb_step.Value = 0
            ' The icon location "path,0" takes the first icon resource of the installed
            ' executable.
            CreateShortcut(GetAppLocale(), My.Computer.FileSystem.CombinePath(My.Computer.FileSystem.SpecialDirectories.Desktop, SHORTCUT_NAME), SHORTCUT_DESCRIPTION, $"{GetAppLocale()},0")

            [step] += 1
            pb_share.Value = CInt([step] / tStep * 100)

            pb_step.Value = 50
            CreateShortcut(GetAppLocale(), My.Computer.FileSystem.CombinePath(My.Computer.FileSystem.SpecialDirectories.Programs, SHORTCUT_NAME), SHORTCUT_DESCRIPTION, $"{GetAppLocale()},0")

            [step] += 1
            pb_share.Value = CInt([step] / tStep * 100)

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        Finally
            StatusClear()
            ' Restarting the status check is what re-enables the buttons, according to the
            ' versions found after this run.
            bw_updateStatus.RunWorkerAsync()

            If dDirTemp.Exists Then
                ' Delete(True) removes the folder together with anything left inside it.
                dDirTemp.Delete(True)
            End If
        End Try
#End Region
    End Sub

    Private Function AppRunning() As Boolean
        ' True when at least one process with the application's name is running.
        Return GetProcesses.Count <> 0
    End Function

    Private Async Function AppRunningAsync() As Task(Of Boolean)
        ' StartNew moves the synchronous process lookup onto a pool thread so it can be awaited.
        Return Await Task.Factory.StartNew(Function() AppRunning())
    End Function

    Private Function GetProcesses() As Process()
        Return Process.GetProcessesByName(APP_NAME)
    End Function

    ''' <summary>
    ''' Kill is followed by a wait of up to 2000 ms for the process to exit. Any exception yields
    ''' False, although the callers here ignore the result.
    ''' </summary>
    Private Function KillProcesses(p As Process) As Boolean
        Try

            p.Kill()
            p.WaitForExit(2000)
            Return True

        Catch ex As Exception
            'Что-то пошло не так
            Return False

        Finally
            'Освобождаем ресурс
            If p.HasExited Then p.Dispose()
        End Try
    End Function
#End Region

#Region "Files"
    Private Sub CreateFile(buffer As Byte(), dir As DirectoryInfo, fileName As FileName)

        If Not dir.Exists Then dir.Create()
        ' Normalizing the folder path and ending it with exactly one separator keeps the prefix
        ' check from matching a sibling folder, e.g. "C:\tmp\abc2" against "C:\tmp\abc".
        Dim basePath As String = IO.Path.GetFullPath(dir.FullName).TrimEnd(IO.Path.DirectorySeparatorChar) & IO.Path.DirectorySeparatorChar
        ' Example: a name of "..\x.dll" resolves outside basePath, fails the StartsWith test and
        ' is rejected.
        Dim fullName As String = IO.Path.GetFullPath(IO.Path.Combine(basePath, fileName.Name))
        If Not fullName.StartsWith(basePath, StringComparison.OrdinalIgnoreCase) Then
            Throw New IOException($"Недопустимое имя файла: {fileName.Name}")
        End If

        Using memStream As New MemoryStream(buffer)
            ' FileMode.Create overwrites a file of the same name that already exists.
            Using fStream As New FileStream(fullName, FileMode.Create)
                memStream.CopyTo(fStream)
            End Using
        End Using
    End Sub

#End Region

#Region "Create Shortcuts"
    ''' <summary>
    ''' Builds a .lnk file through the Windows Script Host COM object. Empty optional arguments
    ''' leave the description and icon at their defaults, and nothing is written to disk until Save.
    ''' </summary>
    Public Sub CreateShortcut(targetPath As String, shortcutPath As String, Optional description As String = "", Optional iconPath As String = "")
        Dim shell As New WshShell()
        Dim shortcut As IWshShortcut = shell.CreateShortcut(shortcutPath)

        shortcut.TargetPath = targetPath

        If Not String.IsNullOrEmpty(description) Then
            shortcut.Description = description
        End If

        If Not String.IsNullOrEmpty(iconPath) Then
            shortcut.IconLocation = iconPath
        End If

        shortcut.Save()
    End Sub
#End Region

#Region "Uninstall"
    ''' <summary>
    ''' Uninstall runs three stages: it closes running instances, deletes the install folder's
    ''' files, then deletes both shortcuts. The overall bar moves 0, 33, 66, 100 across these
    ''' stages.
    ''' </summary>
    Private Sub btn_delete_Click(sender As Object, e As EventArgs) Handles btn_delete.Click

        Try
            'Блокируем интерфейс
            Call BlockedInterface()

            If MsgBox($"Программа ""{APP_NAME}"" будет полностью удалена.{ControlChars.NewLine}Удалить программу?",
                      MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                ' GoTo Finish jumps to the end of the Try, so the Finally block still refreshes
                ' the status and restores the buttons.
                GoTo Finish
            End If


            'Обновим данные в комментариях
            lbl_share.Text = $"Удаление программы: {APP_NAME}"
            lbl_share.Visible = True
            pb_share.Value = 0
            pb_share.Visible = True

            lbl_step.Text = "Закрытие процессов"
            lbl_step.Visible = True
            pb_step.Value = 0
            pb_step.Visible = True

            '**** Остановка процессов ****
            Dim processes() As Process = GetProcesses()
            For i As Integer = 0 To processes.Count - 1
                pb_step.Value = CInt((i + 1) / processes.Count * 100)
                Call KillProcesses(processes(i))
            Next


            '**** Удаление файлов ****
            pb_share.Value = 33
            lbl_step.Text = "Удаление файлов"
            pb_step.Value = 0

            Dim dir As New DirectoryInfo(GetAppLocalePath())
            ' Only files directly in the install folder are deleted; the folder itself and any
            ' subfolders stay.
            If dir.Exists Then

                Dim files As FileInfo() = dir.GetFiles()

                For i As Integer = 0 To files.Count - 1
                    pb_step.Value = CInt((i + 1) / files.Count * 100)
                    Application.DoEvents()
                    files(i).Delete()
                Next
            End If

            pb_share.Value = 66


            '**** Удаление иконок ****
            lbl_step.Text = "Удаление иконок"
            pb_step.Value = 0
            Dim fl As New FileInfo(GetShortcutPath_Desktop())
            If fl.Exists Then
                fl.Delete()
            End If

            pb_step.Value = 50

            fl = New FileInfo(GetShortcutPath_Start())
            If fl.Exists Then
                fl.Delete()
            End If

            pb_step.Value = 100

            pb_share.Value = 100

Finish:

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)

        Finally
            ' After uninstall, the refresh finds no local executable, so Delete and Start come
            ' back disabled and Setup is enabled if a remote version is known.
            bw_updateStatus.RunWorkerAsync()
        End Try
    End Sub
#End Region

    Private Sub btn_start_Click(sender As Object, e As EventArgs) Handles btn_start.Click
        Try

            Call BlockedInterface()

            ' Process.Start launches the installed executable. The refresh in the Finally block
            ' then re-enables the buttons that BlockedInterface turned off.
            Process.Start(GetAppLocale())

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)

        Finally
            bw_updateStatus.RunWorkerAsync()
        End Try
    End Sub

End Class

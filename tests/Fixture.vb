<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

'Общие средства тестов: публикация версий в локальном PostgreSQL и исходное состояние машины
Friend Module Fixture

    ''' <summary>
    ''' These are real machine locations that the installer writes to, and Reset removes them, so
    ''' the tests change the machine they run on.
    ''' </summary>
    Friend ReadOnly InstallDir As String = Path.Combine(FileIO.SpecialDirectories.ProgramFiles, "TachoMaster")
    Friend ReadOnly DesktopShortcut As String = Path.Combine(FileIO.SpecialDirectories.Desktop, "Тахограф мастер.lnk")
    Friend ReadOnly ProgramsShortcut As String = Path.Combine(FileIO.SpecialDirectories.Programs, "Тахограф мастер.lnk")
    'Файл, который пишет запущенное тестовое приложение
    Friend ReadOnly StartedMarker As String = Path.Combine(Path.GetTempPath(), "tachograph-master-started")

    Friend Function Sql(text As String, ParamArray values() As Object) As Object
        Using connection As New NpgsqlConnection(Installer_TacoMaster.My.MySettings.Default.ConnectionString)
            connection.Open()
            Using cmd As New NpgsqlCommand(text, connection)
                For i As Integer = 0 To values.Length - 1
                    cmd.Parameters.AddWithValue("p" & i, values(i))
                Next
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function

    'Публикует версию с файлами: имя, содержимое, имя, содержимое...
    Friend Sub Publish(version As String, ParamArray files() As Object)
        Dim id As Object = Sql("INSERT INTO app_version (version) VALUES (@p0) RETURNING id", version)
        ' Files come as name and content pairs, so an odd count makes files(i + 1) throw
        ' IndexOutOfRangeException.
        For i As Integer = 0 To files.Length - 1 Step 2
            Sql("INSERT INTO app_file (version_id, name, data) VALUES (@p0, @p1, @p2)", id, files(i), files(i + 1))
        Next
    End Sub

    'Ничего не опубликовано и не установлено
    Friend Sub Reset()
        ' Both tables are emptied in one statement, and RESTART IDENTITY makes new ids start again
        ' from 1.
        Sql("TRUNCATE app_version, app_file RESTART IDENTITY")
        If Directory.Exists(InstallDir) Then Directory.Delete(InstallDir, True)
        For Each file As String In {DesktopShortcut, ProgramsShortcut, StartedMarker}
            ' File.Delete does nothing when the file is missing from an existing folder, so Reset
            ' also runs on a clean machine.
            IO.File.Delete(file)
        Next
    End Sub

    '"Tachograph Master.exe" с версией файла; при запуске пишет свою версию в StartedMarker
    Friend Function MakeApp(version As String) As Byte()
        ' The build goes into a fresh GUID-named temp folder, which is removed once the bytes are
        ' read.
        Dim dir As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString)
        Directory.CreateDirectory(dir)
        Dim asm As AssemblyBuilder = AppDomain.CurrentDomain.DefineDynamicAssembly(
            New AssemblyName("Tachograph Master") With {.Version = New Version(version)}, AssemblyBuilderAccess.Save, dir)
        ' The file version attribute is set before DefineVersionInfoResource, which builds the
        ' Win32 version resource from the assembly's attributes.
        asm.SetCustomAttribute(New CustomAttributeBuilder(GetType(AssemblyFileVersionAttribute).GetConstructor({GetType(String)}), {version}))
        asm.DefineVersionInfoResource()
        Dim program As TypeBuilder = asm.DefineDynamicModule("Tachograph Master", "Tachograph Master.exe").DefineType("Program")
        Dim main As MethodBuilder = program.DefineMethod("Main", MethodAttributes.Public Or MethodAttributes.Static, Nothing, Type.EmptyTypes)
        Dim il As ILGenerator = main.GetILGenerator()
        ' Arguments are pushed in parameter order, path then text, so Main calls
        ' File.WriteAllText(StartedMarker, version) and returns.
        il.Emit(OpCodes.Ldstr, StartedMarker)
        il.Emit(OpCodes.Ldstr, version)
        il.Emit(OpCodes.Call, GetType(IO.File).GetMethod("WriteAllText", {GetType(String), GetType(String)}))
        il.Emit(OpCodes.Ret)
        ' The type is completed before Save, and the entry point makes Save produce a runnable
        ' exe.
        program.CreateType()
        asm.SetEntryPoint(main)
        asm.Save("Tachograph Master.exe")
        Dim data As Byte() = IO.File.ReadAllBytes(Path.Combine(dir, "Tachograph Master.exe"))
        Directory.Delete(dir, True)
        Return data
    End Function

End Module

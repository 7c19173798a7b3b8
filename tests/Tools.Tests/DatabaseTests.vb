Imports System.Diagnostics

''' <summary>
''' What the database tests share: a fresh folder, the example schema, the windows' controls by
''' name, and the servers .ci/run starts.
''' </summary>
Module Dtb
    ReadOnly Property SchemaFile As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "schema.xml")

    Function NewDir() As String
        Return Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "qv-dtb-" & Guid.NewGuid().ToString("N"))).FullName
    End Function

    Function Find(Of T As Control)(parent As Control, name As String) As T
        Return CType(parent.Controls.Find(name, True).Single(), T)
    End Function

    ''' <summary>
    ''' Runs a program to its end and gives its standard output; a failure shows its error output.
    ''' </summary>
    Function Exec(program As String, arguments As String, Optional input As String = Nothing, Optional env As String = Nothing) As String
        Dim p As New ProcessStartInfo(program, arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True, .RedirectStandardInput = input IsNot Nothing}
        If env IsNot Nothing Then p.EnvironmentVariables(env.Split("="c)(0)) = env.Split("="c)(1)
        Using proc = Process.Start(p)
            If input IsNot Nothing Then proc.StandardInput.Write(input) : proc.StandardInput.Close()
            Dim err = proc.StandardError.ReadToEndAsync()
            Dim out = proc.StandardOutput.ReadToEnd()
            proc.WaitForExit()
            Assert.True(proc.ExitCode = 0, program & " " & arguments & ": " & err.Result & out)
            Return out.Trim()
        End Using
    End Function

    Private Function Port(name As String, fallback As String) As String
        Return If(Environment.GetEnvironmentVariable(name), fallback)
    End Function

    ''' <summary>
    ''' Loads a script into a new MariaDB database "quatevik" and answers a query there.
    ''' </summary>
    Function MariaDb(script As String, query As String) As String
        Dim login = "-h 127.0.0.1 -P " & Port("QV_MYSQL_PORT", "3306") & " -u quatevik -pquatevik "
        Exec("mariadb", login & "-e ""DROP DATABASE IF EXISTS quatevik; CREATE DATABASE quatevik""")
        Exec("mariadb", login & "quatevik", File.ReadAllText(script))
        Return Exec("mariadb", login & "-N quatevik -e """ & query & """")
    End Function

    ''' <summary>
    ''' Loads a script into PostgreSQL's database "quatevik", in a fresh public schema, and answers a
    ''' query there.
    ''' </summary>
    Function Psql(script As String, query As String) As String
        Dim login = "-h 127.0.0.1 -p " & Port("QV_PG_PORT", "5432") & " -U quatevik -d quatevik -v ON_ERROR_STOP=1 -q "
        Exec("psql", login & "-c ""DROP SCHEMA public CASCADE"" -c ""CREATE SCHEMA public""", env:="PGPASSWORD=quatevik")
        Exec("psql", login & "-f """ & script & """", env:="PGPASSWORD=quatevik")
        Return Exec("psql", login & "-At -c """ & query & """", env:="PGPASSWORD=quatevik")
    End Function

    ''' <summary>
    ''' Builds the files as a library that references App.dll, as a calling program would.
    ''' </summary>
    Sub CompileAgainstTheLibrary(files As String())
        Dim dir = NewDir()
        For Each f In files
            File.Copy(f, Path.Combine(dir, Path.GetFileName(f)))
        Next
        File.WriteAllText(Path.Combine(dir, "Generated.vbproj"),
            "<Project Sdk=""Microsoft.NET.Sdk""><PropertyGroup><TargetFramework>net48</TargetFramework><RootNamespace></RootNamespace></PropertyGroup><ItemGroup>" &
            "<PackageReference Include=""Microsoft.NETFramework.ReferenceAssemblies"" Version=""1.0.3"" PrivateAssets=""all"" />" &
            "<Reference Include=""App""><HintPath>" & GetType(Quatevik_DTB_Schema).Assembly.Location & "</HintPath></Reference>" &
            "<Reference Include=""System.Windows.Forms"" /><Import Include=""System.Windows.Forms"" /></ItemGroup></Project>")
        Exec("dotnet", "build """ & Path.Combine(dir, "Generated.vbproj") & """ -nologo -v q")
    End Sub
End Module

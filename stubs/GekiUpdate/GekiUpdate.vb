' GekiUpdate.vb - a plain stand-in for the maker's updater program GekiUpdate.exe, which is not in
' the repository. It downloads nothing and updates nothing: it only does the restart.
'
' dallanor starts it from its current directory as `GekiUpdate.exe Re_start` (or `Update`) and
' ends itself at once. This program then waits until no process runs that dallanor.exe any more
' (at most 30 seconds), and starts dallanor.exe from its own folder again, with the same
' arguments and in the same current directory. Under Mono the new dallanor.exe is run through
' mono, as a Linux system may not know how to run an .exe file by itself.
' Exit code: 0 when dallanor.exe was started, 1 when there is no dallanor.exe beside this program.

Imports System.Diagnostics
Imports System.IO
Imports System.Linq
Imports System.Threading

Module Program

    Private Const WaitSeconds As Integer = 30
    Private Const ProgramFile As String = "dallanor.exe"

    Function Main(args As String()) As Integer
        ' Its own folder. dallanor starts it as CurDir() & "\GekiUpdate.exe", a path that Mono
        ' (MONO_IOMAP=all) opens but whose BaseDirectory is then the folder above: so the path is
        ' taken with "\" read as "/".
        Dim ownPath As String = Normal(Reflection.Assembly.GetEntryAssembly().Location)
        Dim target As String = Path.Combine(Path.GetDirectoryName(ownPath), ProgramFile)
        If Not File.Exists(target) Then
            Console.Error.WriteLine("GekiUpdate: " & target & " not found")
            Return 1
        End If

        ' Wait for the dallanor.exe that started us to end.
        Dim deadline As DateTime = DateTime.UtcNow.AddSeconds(WaitSeconds)
        While IsRunning(target)
            If DateTime.UtcNow > deadline Then
                Console.Error.WriteLine("GekiUpdate: " & ProgramFile & " still runs after " &
                                        WaitSeconds & " s; starting it anyway")
                Exit While
            End If
            Thread.Sleep(200)
        End While

        ' Start it again with the same arguments, in the same current directory.
        Dim arguments As String = String.Join(" ", args.Select(AddressOf Quote))
        Dim psi As New ProcessStartInfo With {
            .UseShellExecute = False,
            .WorkingDirectory = Environment.CurrentDirectory
        }
        If Type.GetType("Mono.Runtime") IsNot Nothing Then
            psi.FileName = MonoPath()
            psi.Arguments = (Quote(target) & " " & arguments).Trim()
        Else
            psi.FileName = target
            psi.Arguments = arguments
        End If
        Process.Start(psi)
        Return 0
    End Function

    ' True while another process runs dallanor.exe. On Linux every process's command line is
    ' read from /proc: an argument naming dallanor.exe counts when it is that same file, or a
    ' relative path (whose folder is not checked). Elsewhere the processes named dallanor count.
    Private Function IsRunning(target As String) As Boolean
        Dim self As Integer = Process.GetCurrentProcess().Id
        If Directory.Exists("/proc/self") Then
            For Each dir As String In Directory.GetDirectories("/proc")
                Dim pid As Integer
                If Not Integer.TryParse(Path.GetFileName(dir), pid) OrElse pid = self Then Continue For
                Dim cmdline As String
                Try
                    cmdline = File.ReadAllText(Path.Combine(dir, "cmdline"))
                Catch ex As Exception
                    Continue For ' ended meanwhile, or not readable
                End Try
                For Each arg As String In cmdline.Split(ChrW(0))
                    Dim name As String = arg.Substring(arg.LastIndexOfAny({"/"c, "\"c}) + 1)
                    If Not String.Equals(name, ProgramFile, StringComparison.OrdinalIgnoreCase) Then Continue For
                    If Not Path.IsPathRooted(arg) OrElse
                       String.Equals(Normal(arg), target, StringComparison.Ordinal) Then
                        Return True
                    End If
                Next
            Next
            Return False
        End If

        For Each p As Process In Process.GetProcessesByName(Path.GetFileNameWithoutExtension(ProgramFile))
            Try
                If p.Id <> self AndAlso Not p.HasExited AndAlso
                   String.Equals(p.MainModule.FileName, target, StringComparison.OrdinalIgnoreCase) Then
                    Return True
                End If
            Catch ex As Exception
                Return True ' cannot tell which file it runs: count it
            End Try
        Next
        Return False
    End Function

    ' A full path, with "\" as "/" where "/" is the separator (Unix).
    Private Function Normal(p As String) As String
        If Path.DirectorySeparatorChar = "/"c Then p = p.Replace("\"c, "/"c)
        Return Path.GetFullPath(p)
    End Function

    ' The mono program running this one (its main module), or plain "mono" from PATH.
    Private Function MonoPath() As String
        Try
            Dim exe As String = Process.GetCurrentProcess().MainModule.FileName
            If Path.GetFileName(exe).StartsWith("mono", StringComparison.OrdinalIgnoreCase) AndAlso
               File.Exists(exe) Then
                Return exe
            End If
        Catch ex As Exception
        End Try
        Return "mono"
    End Function

    ' One argument as it must stand on a command line (Windows' quoting rules, which Mono follows).
    Private Function Quote(arg As String) As String
        If arg.Length > 0 AndAlso arg.IndexOfAny({" "c, ChrW(9), """"c}) < 0 Then Return arg
        Dim sb As New System.Text.StringBuilder("""")
        Dim backslashes As Integer = 0
        For Each c As Char In arg
            If c = "\"c Then
                backslashes += 1
            ElseIf c = """"c Then
                sb.Append("\"c, backslashes * 2 + 1).Append(c)
                backslashes = 0
            Else
                sb.Append("\"c, backslashes).Append(c)
                backslashes = 0
            End If
        Next
        Return sb.Append("\"c, backslashes * 2).Append(""""c).ToString()
    End Function

End Module

' Stand-in, not the real programs: a small console program for running EvreRio where Windows is
' missing. Its copies (cmd.exe, robocopy.exe, xcopy.exe, fast_rm.exe, notepad.exe, explorer.exe)
' each act by their own file name and do the real work on real files, with only what EvreRio's
' lines call. Paths: "\" separates, a drive letter's root (C:\) stands for "/".
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions

Module Stub
    Private ReadOnly opt_re As New Regex("^(/[A-Za-z?][A-Za-z0-9:]*)+$")

    Function Main(ByVal args As String()) As Integer
        Console.OutputEncoding = New UTF8Encoding(False)
        Dim cmd_n As String = Path.GetFileNameWithoutExtension(Reflection.Assembly.GetEntryAssembly().Location).ToLower()
        Dim line As String = join_args(args)
        If cmd_n = "cmd" Then
            ' Without /c this stub returns 0 at once, whereas the real cmd.exe starts an
            ' interactive shell.
            If args.Length = 0 OrElse args(0).ToLower() <> "/c" Then Return 0
            ' cmd /c "line": the quotes are gone, and the one argument is the whole line.
            Return run_cmd(If(args.Length = 2, args(1), join_args(args.Skip(1).ToArray())))
        End If
        Return run_line(cmd_n & " " & line, Console.In, Console.Out)
    End Function

    ''' <summary>Puts the arguments back into one command line, quoting those with spaces.</summary>
    Function join_args(ByVal args As String()) As String
        Return String.Join(" ", args.Select(Function(a) If(a.Contains(" "), Chr(34) & a & Chr(34), a)))
    End Function

    ''' <summary>cmd /c: a .bat file runs line by line (Shift_JIS, %% is %), anything else as one line.</summary>
    Function run_cmd(ByVal line As String) As Integer
        Dim tk = tokens(line)
        If tk.Count = 0 Then Return 0
        Dim bat As String = If(File.Exists(map_path(line.Trim())), map_path(line.Trim()), map_path(tk(0).Item1))
        If Not (bat.ToLower().EndsWith(".bat") Or bat.ToLower().EndsWith(".cmd")) Then Return run_line(line, Console.In, Console.Out)
        If Not File.Exists(bat) Then
            Console.Error.WriteLine("'" & tk(0).Item1 & "' is not recognized as an internal or external command.")
            Return 9009
        End If
        Dim rc As Integer = 0
        For Each l As String In File.ReadAllLines(bat, Encoding.GetEncoding("shift_jis"))
            l = l.Trim().TrimStart("@"c)
            If l = "" OrElse l.ToLower().StartsWith("rem ") OrElse l.ToLower() = "echo off" Then Continue For
            rc = run_line(l.Replace("%%", "%"), Console.In, Console.Out)
        Next
        Return rc
    End Function

    ''' <summary>Splits a line at blanks outside quotes; each token keeps whether it was quoted.</summary>
    Function tokens(ByVal line As String) As List(Of Tuple(Of String, Boolean))
        Dim r As New List(Of Tuple(Of String, Boolean))
        For Each m As Match In Regex.Matches(line, "(?:""[^""]*""|[^\s""])+")
            r.Add(Tuple.Create(m.Value.Replace(Chr(34), ""), m.Value.Contains(Chr(34))))
        Next
        Return r
    End Function

    Function map_path(ByVal p As String) As String
        ' Any drive letter maps to "/", so C:\ and D:\ name the same tree here.
        p = Regex.Replace(p, "^[A-Za-z]:\\?", "/")
        Return p.Replace("\"c, "/"c)
    End Function

    ''' <summary>Runs one command line: a for /f loop, or commands joined by unquoted pipes.</summary>
    Function run_line(ByVal line As String, ByVal input As TextReader, ByVal out As TextWriter) As Integer
        ' Only the for /f form with "delims=" is understood. Any other for loop falls through and
        ' is treated as an ordinary command.
        Dim m As Match = Regex.Match(line, "^\s*for\s+/f\s+""delims=""\s+%(\w)\s+in\s+\('(.*)'\)\s+do\s+(.*)$", RegexOptions.IgnoreCase)
        If m.Success Then
            Dim sw As New StringWriter()
            run_line(m.Groups(2).Value.Replace("^|", "|"), input, sw)
            Dim rc As Integer = 0
            For Each v As String In sw.ToString().Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
                rc = run_line(m.Groups(3).Value.Replace("%" & m.Groups(1).Value, v), input, out)
            Next
            Return rc
        End If
        Dim parts = Regex.Split(line, "\|(?=(?:[^""]*""[^""]*"")*[^""]*$)")
        Dim rc2 As Integer = 0
        For i As Integer = 0 To parts.Length - 1
            Dim o As TextWriter = If(i = parts.Length - 1, out, New StringWriter())
            rc2 = run_one(tokens(parts(i)), input, o)
            If i < parts.Length - 1 Then input = New StringReader(o.ToString())
        Next
        out.Flush()
        Return rc2
    End Function

    Function run_one(ByVal tk As List(Of Tuple(Of String, Boolean)), ByVal input As TextReader, ByVal out As TextWriter) As Integer
        If tk.Count = 0 Then Return 0
        Dim name As String = Path.GetFileNameWithoutExtension(map_path(tk(0).Item1)).ToLower()
        Dim opts As New List(Of String), paths As New List(Of String)
        For Each t In tk.Skip(1)
            If Not t.Item2 AndAlso opt_re.IsMatch(t.Item1) AndAlso Not (File.Exists(t.Item1) Or Directory.Exists(t.Item1)) Then
                For Each o As String In t.Item1.Split({"/"c}, StringSplitOptions.RemoveEmptyEntries)
                    opts.Add("/" & o.ToUpper())
                Next
            Else
                paths.Add(map_path(t.Item1))
            End If
        Next
        Try
            Select Case name
                Case "md", "mkdir"
                    For Each p In paths
                        If Directory.Exists(p) Or File.Exists(p) Then
                            Console.Error.WriteLine("A subdirectory or file " & p & " already exists.")
                            Return 1
                        End If
                        Directory.CreateDirectory(p)
                    Next
                Case "rd", "rmdir"
                    For Each p In paths
                        If Not opts.Contains("/S") AndAlso Directory.GetFileSystemEntries(p).Length > 0 Then
                            Console.Error.WriteLine("The directory is not empty.")
                            Return 145
                        End If
                        clear_attr(p)
                        Directory.Delete(p, True)
                    Next
                Case "del", "erase"
                    For Each p In paths
                        ' A folder given to del matches no file here, whereas the real del removes
                        ' the files inside it after asking. The stub never asks, even for *.*.
                        For Each f In match_files(Path.GetDirectoryName(p), Path.GetFileName(p))
                            File.Delete(f)
                        Next
                    Next
                Case "copy"
                    Return copy_files(paths, out)
                Case "dir"
                    Return dir_list(If(paths.Count > 0, paths(0), "."), opts, out)
                Case "sort"
                    Dim ls As New List(Of String)
                    Dim l As String = input.ReadLine()
                    While l IsNot Nothing
                        ls.Add(l)
                        l = input.ReadLine()
                    End While
                    ls.Sort(StringComparer.OrdinalIgnoreCase)
                    If opts.Contains("/R") Then ls.Reverse()
                    For Each l In ls
                        out.WriteLine(l)
                    Next
                Case "pause"
                    out.WriteLine("続行するには何かキーを押してください . . .")
                    out.Flush()
                    Console.In.ReadLine()
                Case "echo"
                    ' Tokens arrive with their quotes removed, so echo prints "a b" without the
                    ' quotes the real echo would keep.
                    out.WriteLine(String.Join(" ", tk.Skip(1).Select(Function(t) t.Item1)))
                Case "robocopy"
                    Return robocopy(paths, opts, out)
                Case "xcopy"
                    Return xcopy(paths, opts, out)
                Case "fast_rm"
                    clear_attr(paths(0))
                    Directory.Delete(paths(0), True)
                    out.WriteLine("deleted: " & paths(0))
                ' Instead of opening an editor, the stub prints the file, or with no file waits
                ' 1.5 s and prints the clipboard text.
                Case "notepad"
                    If paths.Count > 0 Then
                        out.WriteLine(File.ReadAllText(paths(0), Encoding.Default))
                    Else
                        Threading.Thread.Sleep(1500)
                        Dim txt As String = ""
                        Dim th As New Threading.Thread(Sub() txt = Windows.Forms.Clipboard.GetText())
                        th.SetApartmentState(Threading.ApartmentState.STA)
                        th.Start()
                        th.Join()
                        out.WriteLine(txt)
                    End If
                ' The stub prints the folder's entries instead of opening a window.
                Case "explorer"
                    For Each e In Directory.GetFileSystemEntries(paths(0))
                        out.WriteLine(e)
                    Next
                Case Else
                    Console.Error.WriteLine("'" & tk(0).Item1 & "' is not recognized as an internal or external command.")
                    Return 9009
            End Select
        Catch ex As Exception
            Console.Error.WriteLine(ex.Message)
            Return 1
        End Try
        Return 0
    End Function

    Sub clear_attr(ByVal p As String)
        For Each e In Directory.GetFileSystemEntries(p, "*", SearchOption.AllDirectories)
            File.SetAttributes(e, FileAttributes.Normal)
        Next
    End Sub

    ''' <summary>Windows wildcard match, without regard to case; *.* matches every name.</summary>
    Function wild_ok(ByVal name As String, ByVal pat As String) As Boolean
        If pat = "*.*" Or pat = "" Then Return True
        Return Regex.IsMatch(name, "^" & Regex.Escape(pat).Replace("\*", ".*").Replace("\?", ".") & "$", RegexOptions.IgnoreCase)
    End Function

    Function match_files(ByVal dir As String, ByVal pat As String) As String()
        If dir = "" Then dir = "."
        Return Directory.GetFiles(dir).Where(Function(f) wild_ok(Path.GetFileName(f), pat)).OrderBy(Function(f) f).ToArray()
    End Function

    ''' <summary>copy src dst: into a folder, to a file, or several files joined into one.</summary>
    Function copy_files(ByVal paths As List(Of String), ByVal out As TextWriter) As Integer
        Dim src As String = paths(0)
        Dim files As String() = If(Directory.Exists(src), match_files(src, "*"), match_files(Path.GetDirectoryName(src), Path.GetFileName(src)))
        Dim dst As String = If(paths.Count > 1, paths(1), ".")
        If files.Length = 0 Then
            Console.Error.WriteLine("The system cannot find the file specified.")
            Return 1
        End If
        If Directory.Exists(dst) Then
            For Each f In files
                out.WriteLine(f)
                File.Copy(f, Path.Combine(dst, Path.GetFileName(f)), True)
            Next
        Else
            File.WriteAllBytes(dst, files.SelectMany(Function(f) File.ReadAllBytes(f)).ToArray())
        End If
        out.WriteLine("        " & files.Length & " 個のファイルをコピーしました。")
        Return 0
    End Function

    Function dir_list(ByVal p As String, ByVal opts As List(Of String), ByVal out As TextWriter) As Integer
        If Not Directory.Exists(p) Then
            Console.Error.WriteLine("File Not Found")
            Return 1
        End If
        ' /W is printed as a bare list here, while the real dir prints wide columns. The real
        ' header and summary lines about the volume and totals are not produced.
        Dim bare As Boolean = opts.Contains("/B") Or opts.Contains("/W")
        Dim entries As String() = If(opts.Contains("/AD"), Directory.GetDirectories(p), Directory.GetFileSystemEntries(p))
        If Not bare Then out.WriteLine(" " & p & " のディレクトリ" & vbCrLf)
        For Each e In entries.OrderBy(Function(x) x)
            If bare Then
                out.WriteLine(If(opts.Contains("/S"), e, Path.GetFileName(e)))
            ElseIf Directory.Exists(e) Then
                out.WriteLine(Directory.GetLastWriteTime(e).ToString("yyyy/MM/dd  HH:mm") & "    <DIR>          " & Path.GetFileName(e))
            Else
                out.WriteLine(File.GetLastWriteTime(e).ToString("yyyy/MM/dd  HH:mm") & " " & New FileInfo(e).Length.ToString().PadLeft(17) & " " & Path.GetFileName(e))
            End If
        Next
        If opts.Contains("/S") Then
            For Each d In Directory.GetDirectories(p).OrderBy(Function(x) x)
                dir_list(d, opts, out)
            Next
        End If
        Return 0
    End Function

    ''' <summary>robocopy src dst [patterns] [/E /S /DCOPY:T /PURGE /MIR /XO /MOVE /NP]</summary>
    Function robocopy(ByVal paths As List(Of String), ByVal opts As List(Of String), ByVal out As TextWriter) As Integer
        If opts.Contains("/?") Then
            out.WriteLine("robocopy <元> <先> [<ファイル>...] [<オプション>]   (EvreRio stubs)")
            out.WriteLine("  /S 空でないサブフォルダもコピー   /E 空のサブフォルダもコピー   /DCOPY:T フォルダの日時もコピー")
            out.WriteLine("  /PURGE 元に無い先のファイル、フォルダを削除   /MIR /E と /PURGE   /XO 古いファイルはコピーしない")
            out.WriteLine("  /MOVE コピー後に元を削除   /NP 完了率を表示しない")
            Return 16
        End If
        For Each o In opts
            ' Only these eight options are accepted, and any other robocopy option is rejected
            ' with code 16.
            If Array.IndexOf({"/E", "/S", "/DCOPY:T", "/PURGE", "/MIR", "/XO", "/MOVE", "/NP"}, o) < 0 Then
                out.WriteLine("エラー: 無効なパラメーター: """ & o & """")
                Return 16
            End If
        Next
        If paths.Count < 2 OrElse Not Directory.Exists(paths(0)) Then
            out.WriteLine("エラー: 元のフォルダがありません。")
            Return 16
        End If
        Dim pats As String() = If(paths.Count > 2, paths.Skip(2).ToArray(), {"*.*"})
        Dim n As Integer = robo_tree(paths(0), paths(1), pats, opts, out)
        If opts.Contains("/MOVE") AndAlso Directory.GetFileSystemEntries(paths(0)).Length = 0 Then Directory.Delete(paths(0))
        out.WriteLine("コピー: " & n)
        ' Only codes 0 and 1 come from a run. The real robocopy also adds 2 when extra files or
        ' folders exist in the target.
        Return If(n > 0, 1, 0)
    End Function

    Function robo_tree(ByVal src As String, ByVal dst As String, ByVal pats As String(), ByVal opts As List(Of String), ByVal out As TextWriter) As Integer
        Dim mir As Boolean = opts.Contains("/MIR")
        Dim n As Integer = 0
        Dim names As New List(Of String)
        Directory.CreateDirectory(dst)
        For Each f In Directory.GetFiles(src).Where(Function(x) pats.Any(Function(p) wild_ok(Path.GetFileName(x), p)))
            Dim t As String = Path.Combine(dst, Path.GetFileName(f))
            names.Add(Path.GetFileName(f))
            If File.Exists(t) Then
                If opts.Contains("/XO") AndAlso File.GetLastWriteTime(f) < File.GetLastWriteTime(t) Then Continue For
                If File.GetLastWriteTime(f) = File.GetLastWriteTime(t) AndAlso New FileInfo(f).Length = New FileInfo(t).Length Then GoTo moved
                File.SetAttributes(t, FileAttributes.Normal)
            End If
            out.WriteLine(vbTab & "新しいファイル" & vbTab & f & If(opts.Contains("/NP"), "", "  100%"))
            File.Copy(f, t, True)
            File.SetLastWriteTime(t, File.GetLastWriteTime(f))
            n += 1
moved:
            If opts.Contains("/MOVE") Then File.Delete(f)
        Next
        If opts.Contains("/PURGE") Or mir Then
            For Each f In Directory.GetFiles(dst).Where(Function(x) Not names.Contains(Path.GetFileName(x)) AndAlso pats.Any(Function(p) wild_ok(Path.GetFileName(x), p)))
                File.Delete(f)
            Next
            For Each d In Directory.GetDirectories(dst).Where(Function(x) Not Directory.Exists(Path.Combine(src, Path.GetFileName(x))))
                clear_attr(d)
                Directory.Delete(d, True)
            Next
        End If
        If opts.Contains("/S") Or opts.Contains("/E") Or mir Then
            For Each d In Directory.GetDirectories(src)
                Dim t As String = Path.Combine(dst, Path.GetFileName(d))
                n += robo_tree(d, t, pats, opts, out)
                ' With /S alone, an empty target subfolder is deleted even if it existed before
                ' the run.
                If Not (opts.Contains("/E") Or mir) AndAlso Directory.GetFileSystemEntries(t).Length = 0 Then Directory.Delete(t)
                If opts.Contains("/DCOPY:T") Then Directory.SetLastWriteTime(t, Directory.GetLastWriteTime(d))
                If opts.Contains("/MOVE") AndAlso Directory.GetFileSystemEntries(d).Length = 0 Then Directory.Delete(d)
            Next
        End If
        Return n
    End Function

    ''' <summary>xcopy src[\pattern] dst [/C /R /Y /E /H /K /D /S /I]; options may run together.</summary>
    Function xcopy(ByVal paths As List(Of String), ByVal opts As List(Of String), ByVal out As TextWriter) As Integer
        If opts.Contains("/?") Then
            out.WriteLine("xcopy <元>[\<ファイル>] <先> [<オプション>]   (EvreRio stubs)")
            out.WriteLine("  /S 空でないサブフォルダもコピー   /E 空のサブフォルダもコピー   /D 新しいファイルだけコピー")
            out.WriteLine("  /C エラーでも続ける   /R 読み取り専用も上書き   /Y 上書きを確認しない")
            out.WriteLine("  /H 隠しファイルもコピー   /K 属性をコピー   /I 先をフォルダとみなす")
            Return 0
        End If
        For Each o In opts
            If Array.IndexOf({"/C", "/R", "/Y", "/E", "/H", "/K", "/D", "/S", "/I"}, o) < 0 Then
                out.WriteLine("スイッチが無効です - " & o)
                Return 4
            End If
        Next
        If paths.Count < 2 Then
            out.WriteLine("パラメーターの数が違います。")
            Return 4
        End If
        Dim src As String = paths(0).TrimEnd("/"c), pat As String = "*.*"
        If Not Directory.Exists(src) Then
            pat = Path.GetFileName(src)
            src = Path.GetDirectoryName(src)
        End If
        If Not Directory.Exists(src) Then
            out.WriteLine("ファイルが見つかりません - " & paths(0))
            Return 4
        End If
        ' The target is always treated as a folder, with no prompt for file or directory. Existing
        ' files are overwritten without the prompt the real xcopy shows when /Y is absent.
        Dim n As Integer = xcopy_tree(src, paths(1).TrimEnd("/"c), pat, opts, out)
        out.WriteLine(n & " 個のファイルをコピーしました")
        ' This returns 0 even when no file was copied, where the real xcopy returns 1.
        Return 0
    End Function

    Function xcopy_tree(ByVal src As String, ByVal dst As String, ByVal pat As String, ByVal opts As List(Of String), ByVal out As TextWriter) As Integer
        Dim n As Integer = 0
        For Each f In match_files(src, pat)
            If Not opts.Contains("/H") AndAlso (File.GetAttributes(f) And FileAttributes.Hidden) <> 0 Then Continue For
            Dim t As String = Path.Combine(dst, Path.GetFileName(f))
            If File.Exists(t) Then
                If opts.Contains("/D") AndAlso File.GetLastWriteTime(f) <= File.GetLastWriteTime(t) Then Continue For
                If (File.GetAttributes(t) And FileAttributes.ReadOnly) <> 0 Then
                    If Not opts.Contains("/R") Then
                        out.WriteLine("アクセスが拒否されました - " & t)
                        If opts.Contains("/C") Then Continue For
                        Return n
                    End If
                    File.SetAttributes(t, FileAttributes.Normal)
                End If
            End If
            Directory.CreateDirectory(dst)
            out.WriteLine(f)
            File.Copy(f, t, True)
            File.SetLastWriteTime(t, File.GetLastWriteTime(f))
            If Not opts.Contains("/K") Then File.SetAttributes(t, File.GetAttributes(t) And Not FileAttributes.ReadOnly)
            n += 1
        Next
        If opts.Contains("/S") Or opts.Contains("/E") Then
            For Each d In Directory.GetDirectories(src)
                Dim t As String = Path.Combine(dst, Path.GetFileName(d))
                If opts.Contains("/E") Then Directory.CreateDirectory(t)
                n += xcopy_tree(d, t, pat, opts, out)
            Next
        End If
        Return n
    End Function
End Module

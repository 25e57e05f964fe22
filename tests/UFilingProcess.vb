<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' U_Filing.exe をプロセスとして Xvfb の上で起動し、xdotool でウィンドウを操作する。
''' 待ちにはすべて時間制限があるので、テストが止まったままになることはない。
''' </summary>
Public Class UFilingProcess
    Implements IDisposable

    Public Const MsgTitle = "U_Filing　ファイル管理システム"
    ''' <summary>
    ''' IsShown and WaitWindow compare titles exactly, so the message box title never matches the
    ''' main window, which adds the version suffix.
    ''' </summary>
    Public Const MainTitle = "U_Filing　ファイル管理システム Ver:101110"
    Public Shared ReadOnly ExePath As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "U_Filing.exe")

    Public ReadOnly Proc As Process
    'プロセスの HOME(Desktop がショートカットの保存先)
    Public ReadOnly Home As String

    Public Sub New(ByVal Args As String, Optional ByVal MakeDesktop As Boolean = True)
        ' Each process gets a fresh temporary HOME, so the shortcut under Home/Desktop belongs to
        ' one test only. Dispose deletes it.
        Home = NewFolder()
        If MakeDesktop Then Directory.CreateDirectory(Path.Combine(Home, "Desktop"))
        Dim Psi As New ProcessStartInfo("mono", """" & ExePath & """ " & Args)
        Psi.UseShellExecute = False
        Psi.EnvironmentVariables("HOME") = Home
        ' Lets Mono map Windows-style paths, such as backslash separators, onto the file system.
        Psi.EnvironmentVariables("MONO_IOMAP") = "all"
        Proc = Process.Start(Psi)
    End Sub

    Public ReadOnly Property ShortcutPath As String
        Get
            Return Path.Combine(Home, "Desktop", "U_Filing.lnk")
        End Get
    End Property

    Public Shared Function NewFolder() As String
        ' The GUID in "N" form is 32 hex digits without dashes, which gives every test its own
        ' folder name.
        Dim Folder = Path.Combine(Path.GetTempPath(), "ufiling-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Folder)
        Return Folder
    End Function

    Public Shared Sub MakeFile(ByVal Folder As String, ByVal Name As String, ByVal Updated As Date)
        File.WriteAllText(Path.Combine(Folder, Name), Name)
        ' The write time is set after the content is written, because writing afterwards would
        ' reset it.
        File.SetLastWriteTime(Path.Combine(Folder, Name), Updated)
    End Sub

    '同じフォルダ内のファイルとサブフォルダ内のファイル(相対パス、/ 区切り)
    Public Shared Function Listing(ByVal Folder As String) As String()
        ' Dropping Folder.Length + 1 characters removes the folder and its separator. The ordinal
        ' sort puts "201001/a.txt" before "b.jpg", since '2' sorts below 'b', and the tests'
        ' expected arrays rely on this order.
        Return Directory.GetFiles(Folder, "*", SearchOption.AllDirectories).
            Select(Function(f) f.Substring(Folder.Length + 1).Replace("\", "/")).OrderBy(Function(f) f, StringComparer.Ordinal).ToArray()
    End Function

    Private Shared Function Run(ByVal Cmd As String, ByVal Args As String) As String
        Dim Psi As New ProcessStartInfo(Cmd, Args)
        Psi.UseShellExecute = False
        Psi.RedirectStandardOutput = True
        Psi.RedirectStandardError = True
        Using P = Process.Start(Psi)
            ' Stdout is read to the end before waiting, so a full output pipe cannot stall the
            ' child. The output is returned even if the 10-second wait runs out.
            Dim Output = P.StandardOutput.ReadToEnd()
            P.WaitForExit(10000)
            Return Output
        End Using
    End Function

    '見えているウィンドウの ID と名前
    Private Shared Function Windows() As List(Of String())
        Dim Output = Run("bash", "-c ""for w in $(xdotool search --onlyvisible --name .); do echo $w $(xdotool getwindowname $w); done""")
        ' Each line is split at its first space only, so titles containing spaces stay whole.
        ' Lines with no name are dropped.
        Return Output.Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).Select(Function(l) l.Split({" "c}, 2)).Where(Function(p) p.Length = 2).ToList()
    End Function

    Public Shared Function IsShown(ByVal Name As String) As Boolean
        Return Windows().Any(Function(p) p(1) = Name)
    End Function

    Public Function WaitWindow(ByVal Name As String, Optional ByVal Seconds As Integer = 30) As String
        Dim Found As String() = Nothing
        ' The lambda keeps the matching pair in Found. Waiting stops once the window appears or
        ' U_Filing exits, and each case then gets its own exception. The window id is returned.
        If Not WaitUntil(Function()
                             Found = Windows().FirstOrDefault(Function(p) p(1) = Name)
                             Return Found IsNot Nothing OrElse Proc.HasExited
                         End Function, Seconds) Then Throw New TimeoutException(Name & " did not appear")
        If Found Is Nothing Then Throw New Exception("U_Filing ended while waiting for " & Name)
        Return Found(0)
    End Function

    'メッセージボックスにキー(Return = OK/はい, n = いいえ)で答え、閉じるまで待つ。
    '表示の直後はキーが届かないことがあるので、閉じるまで送り直す
    Public Sub Answer(ByVal Key As String)
        Dim Id = WaitWindow(MsgTitle)
        Dim Watch = Stopwatch.StartNew()
        Do
            Run("xdotool", "key --window " & Id & " " & Key)
            ' The box counts as closed when its id disappears, so a following message box with the
            ' same title, which has a new id, does not block this call.
            If WaitUntil(Function() Not Windows().Any(Function(p) p(0) = Id), 2) Then Exit Sub
        Loop While Watch.Elapsed.TotalSeconds < 30
        Throw New TimeoutException("the message box stayed")
    End Sub

    '条件が成り立つまで待つ(時間切れなら False)
    Public Shared Function WaitUntil(ByVal Done As Func(Of Boolean), Optional ByVal Seconds As Integer = 30) As Boolean
        Dim Watch = Stopwatch.StartNew()
        ' A condition that already holds returns at once. Otherwise it is polled every 200 ms
        ' until Seconds have passed.
        While Not Done()
            If Watch.Elapsed.TotalSeconds > Seconds Then Return False
            Threading.Thread.Sleep(200)
        End While
        Return True
    End Function

    Public Sub Click(ByVal Name As String, Optional ByVal X As Integer = 20, Optional ByVal Y As Integer = 20)
        ' Name may be a button caption, as in Click("開始"), because any visible window matching the
        ' name is used. X and Y are relative to that window.
        Run("xdotool", "mousemove --window " & WaitWindow(Name) & " " & X & " " & Y & " click 1")
    End Sub

    Public Sub Key(ByVal Name As String, ByVal KeyName As String)
        Run("xdotool", "key --window " & WaitWindow(Name) & " " & KeyName)
    End Sub

    '設計時の座標(Form1.Designer.vb)をクリックする。開始ボタン(89x57)の実寸から倍率を求める
    Public Sub ClickDesigned(ByVal X As Integer, ByVal Y As Integer)
        ' The text after "Geometry: " is read as WxH. If Start measured 178x114, the designed
        ' point (200, 80) would become (400, 160) in the main window.
        Dim Size = Run("xdotool", "getwindowgeometry " & WaitWindow("開始")).Split({"Geometry: "}, StringSplitOptions.None)(1).Trim().Split("x"c)
        Click(MainTitle, CInt(X * CInt(Size(0)) / 89), CInt(Y * CInt(Size(1)) / 57))
    End Sub

    'フォーカスのある入力欄の中身を打ち込んだ文字で置き換える
    Public Sub TypeText(ByVal Text As String)
        ' ctrl+a selects the whole content of the field that an earlier click focused, so the
        ' typed text replaces it.
        Run("xdotool", "key ctrl+a type " & Text)
    End Sub

    '設定保存を押し、メッセージに答えて、ショートカットの引数を返す
    Public Function SaveSettings() As String
        WaitWindow(MainTitle)
        Click("設定保存")
        ' The shortcut is read only after the message has closed, by which time the file has been
        ' saved.
        Answer("Return")
        Return ReadShortcut()("Arguments")
    End Function

    Public Function ReadShortcut() As Dictionary(Of String, String)
        ' Each line is split at its first "=" only, so values that contain "=" stay whole.
        Return File.ReadAllLines(ShortcutPath).Select(Function(l) l.Split({"="c}, 2)).ToDictionary(Function(p) p(0), Function(p) p(1))
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The process is stopped and waited for before Home is deleted recursively.
        If Not Proc.HasExited Then Proc.Kill()
        Proc.WaitForExit(10000)
        Directory.Delete(Home, True)
    End Sub

End Class


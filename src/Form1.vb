' Sorts the files directly inside a chosen folder in one pass. Each file whose extension and
' creation or last-write date pass the chosen tests is deleted or moved into a subfolder named by
' its day, month or extension. Form1_Load fills the settings controls from a seven-field
' comma-separated command line, and an "a" in the last field starts Timer1. The timer's tick calls
' StartMaintnance without asking and ends the process after a clean run. StartMaintnance walks the
' folder through a FileSystemObject, filters each file and passes it to FunFileMaint, while
' Button3_Click writes the current settings back as a desktop shortcut in the same field order.
Imports System.Runtime.InteropServices
Imports System.Drawing.Text

Public Class Form1
    ''' <summary>
    ''' Holds the family loaded from the embedded font data; it lives as long as the form, so the
    ''' fonts built from addedFont keep a loaded family behind them.
    ''' </summary>
    Private fontCollection As New PrivateFontCollection()

    Sub New()
        'AppPathにexeのパスを入れる
        AppPath = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Copies the embedded font bytes into unmanaged memory for AddMemoryFont and frees that buffer
    ''' in Finally even if the add fails. It then applies the collection's first family to the
    ''' controls under the form.
    ''' </summary>
    Private Sub SetPrivateFont()
        addedFont = Nothing
        '使用するフォントデータ
        Dim fontData As Byte() = My.Resources.JCHW00U
        'アンマネージ領域にフォント格納領域を確保する
        Dim p As IntPtr = Marshal.AllocHGlobal(Marshal.SizeOf(GetType(Byte)) * fontData.Length)
        Try
            'フォントデータコピー
            Marshal.Copy(fontData, 0, p, fontData.Length)
            'PrivateFontCollectionにメモリ上のフォントを追加
            fontCollection.AddMemoryFont(p, fontData.Length)
        Finally
            'アンマネージ領域を解放する
            Marshal.FreeHGlobal(p)
        End Try
        'PrivateFontCollectionの所有するフォント
        addedFont = fontCollection.Families(0)
        If addedFont Is Nothing Then
            Exit Sub
        Else
            SetAllControlsFont(Me)
        End If

    End Sub
    Private Sub SetAllControlsFont(ByVal control As System.Windows.Forms.Control)
        ' Recurses depth first, so a container's children are restyled before the container
        ' itself. Each control keeps its size and unit but gets Regular style; the control passed
        ' in at the top is not changed.
        If control.HasChildren Then
            For Each childControl As System.Windows.Forms.Control In control.Controls

                SetAllControlsFont(childControl)
                displayFont = New Font(addedFont, childControl.Font.Size, FontStyle.Regular, childControl.Font.Unit)
                'Font変更
                childControl.Font = displayFont

            Next childControl
        End If
    End Sub


    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles Me.Load
        AutoRun = False
        ' Mono では幅 0 の Label1 のせいで Button3 が PictureBox1 の下に隠れるため、前面に出す。
        Button3.BringToFront()
        Me.Text = AppTitle & " Ver:101110"

        ' Command() is the raw argument text after the program name; with none, the form keeps its
        ' designer defaults and waits for a manual run.
        If Command() = "" Then
            StrMsg = ""
            StrMsg = StrMsg & "コマンドライン引数がありません。" & vbCrLf
            StrMsg = StrMsg & vbCrLf
            StrMsg = StrMsg & "デフォルト設定で起動します..." & vbCrLf
            StrMsg = StrMsg & vbCrLf
            MsgBox(StrMsg, vbInformation, AppTitle)
            Exit Sub
        End If

        ' Exactly seven fields are needed (UBound 6): folder, extension, date kind, date or "now",
        ' comparison, process, and a or m. A folder path containing a comma splits into extra
        ' fields and fails this count.
        parameta = Split(Command(), ",")

        'パラメタ数チェック(U_Filing,C:\,txt,0,0,20100101,2,0)
        If UBound(parameta) = 6 Then
            '対象フォルダ
            TextBox1.Text = parameta(0)
            '拡張子
            TextBox2.Text = parameta(1)
            '対象日付の種類
            ComboBox1.SelectedIndex = CInt(parameta(2))
            '対象の日付を取得
            If parameta(3).ToLower = "now" Then
                DateTimePicker1.Value = Now
            Else
                ' The command line date is yyyyMMdd and is read as the end of that day, or as its
                ' start for an "on or after" run, so either run includes the whole day. For
                ' example, 20100101 formats to "2010/01/01 23:59:59" or "2010/01/01".
                DateTimePicker1.Value = DateTime.Parse(Format(CInt(parameta(3)), IIf(CInt(parameta(4)) = 1, "0000/00/00", "0000/00/00 23:59:59")))
            End If
            '指定日付との比較方法
            ComboBox2.SelectedIndex = CInt(parameta(4))
            '処理分類
            ComboBox3.SelectedIndex = CInt(parameta(5))
            '自動実行(a)かそれ以外(m)か判断（英字小文字に変換後"a"ならtrue）
            If parameta(6).ToLower = "a" Then
                AutoRun = True
                ' The run starts from the message loop after Load returns, not inside Load.
                Timer1.Start()
            End If
        Else
            'パラメタの指定に誤り
            StrMsg = ""
            StrMsg = StrMsg & "コマンドライン引数が正しくありません。" & vbCrLf
            StrMsg = StrMsg & vbCrLf
            StrMsg = StrMsg & "デフォルト設定で起動します..." & vbCrLf
            StrMsg = StrMsg & vbCrLf
            MsgBox(StrMsg, vbInformation, AppTitle)
            Exit Sub
        End If

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        StartMaintnance()
    End Sub

    ''' <summary>
    ''' フォルダ内のファイル処理
    ''' </summary>
    Public Sub StartMaintnance()

        'コマンドラインから呼ばれた場合には確認はしない
        On Error GoTo ErrRtn

        ' AutoRun is true only when the command line ended in "a". Answering No returns before any
        ' control has been disabled.
        If AutoRun = False Then
            If MsgBox("処理を開始しますよろしいですか？", MsgBoxStyle.Information + MsgBoxStyle.YesNo, AppTitle) = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        ' Application.DoEvents lets clicks and typing through during the run, so the buttons, the
        ' folder and the settings read for each file stay disabled until every exit path turns
        ' them back on.
        Button2.Enabled = False
        Button3.Enabled = False
        SetSettingsEnabled(False)

        ' A missing or unreachable folder jumps to ErrRtn2, which shows the message built here and
        ' turns the controls back on.
        If System.IO.Directory.Exists(TextBox1.Text) = False Then
            StrMsg = ""
            StrMsg = StrMsg & "フォルダにアクセスできません。" & vbCrLf
            StrMsg = StrMsg & vbCrLf
            StrMsg = StrMsg & "フォルダにアクセスできるか、" & vbCrLf
            StrMsg = StrMsg & vbCrLf
            StrMsg = StrMsg & "正しいパスが入力されているか確認の上、" & vbCrLf
            StrMsg = StrMsg & vbCrLf
            StrMsg = StrMsg & "再度実行してください" & vbCrLf
            GoTo ErrRtn2
        End If

        Label1.Text = "ファイルを検索しています..."
        Application.DoEvents()

        Dim P_File As Object

        ' TextBox2 is read only once, here, so changing it during the run has no effect.
        Dim P_Extension As String
        ' An empty extension becomes "*", which also matches files with no extension. GetExtension
        ' keeps the leading dot, so ".jpg" Like "*.jpg" matches.
        P_Extension = IIf(TextBox2.Text = "", "*", "*." & TextBox2.Text)

        ' With Module1.FilesCount returning 3 the divisor is 4, and the label ends at "3 / 4" with
        ' the bar at 75.
        Dim FilesCount As Integer
        'フォルダ内のファイル数を数える
        FilesCount = Module1.FilesCount(TextBox1.Text, "*") + 1

        Dim TargetFileCount As Integer
        TargetFileCount = 0
        Label1.Text = TargetFileCount & " / " & FilesCount
        Application.DoEvents()

        Dim P_Folder As Object

        Fso = CreateObject("Scripting.FileSystemObject")

        P_Folder = Fso.GetFolder(TextBox1.Text)

        ' The loop passes bare names to GetCreationTime and GetLastWriteTime, and FunFileMaint
        ' checks bare folder names with Fso.FolderExists; these resolve against the current
        ' directory set here.
        ChDir(TextBox1.Text)

        Dim FileName As String
        FileName = ""

        Dim FileDate As Date

        ' P_Folder.Files lists only files directly in the folder, not those in its subfolders.
        For Each P_File In P_Folder.Files

            FileName = P_File.Name
            If System.IO.Path.GetExtension(FileName) Like P_Extension Then   '拡張子でフィルタ

                '対象日付の種類
                Select Case ComboBox1.SelectedIndex
                    ' Any other index, such as -1 with nothing selected, leaves FileDate at the
                    ' previous matched file's value, or at Date's default before the first one.
                    Case 0  '作成日
                        'ファイル作成日
                        FileDate = System.IO.File.GetCreationTime(FileName)
                    Case 1  '更新日
                        'ファイル更新日
                        FileDate = System.IO.File.GetLastWriteTime(FileName)
                End Select

                '指定日付との比較方法
                Select Case ComboBox2.SelectedIndex
                    ' Index 0 keeps files dated on or before the picker value and 1 keeps those on
                    ' or after; any other index skips the file.
                    Case 0  '以前
                        If Not FileDate <= DateTimePicker1.Value Then GoTo NotFileMaint
                    Case 1  '以降
                        If Not FileDate >= DateTimePicker1.Value Then GoTo NotFileMaint
                    Case Else
                        GoTo NotFileMaint
                End Select

                ' FunFileMaint traps its own errors and returns True on failure. The result is
                ' dropped here, so one failed delete or move does not stop the loop.
                Call FunFileMaint(FileName, ComboBox3.SelectedIndex, FileDate)

            End If
' Every file reaches this label, filtered out or not, so the count and the bar track all files
' walked.
NotFileMaint:
            TargetFileCount = TargetFileCount + 1
            Label1.Text = TargetFileCount & " / " & FilesCount

            ' CInt rounds, so a ratio such as 199/200 gives 100; the clamp also holds the bar at
            ' 100 if the walk finds more files than were counted.
            If CInt(TargetFileCount / FilesCount * 100) >= 100 Then
                ProgressBar1.Value = 100
            Else
                ProgressBar1.Value = CInt(TargetFileCount / FilesCount * 100)
            End If

            Application.DoEvents()
        Next

        Label1.Text = "正常終了..."

        Application.DoEvents()

        Button2.Enabled = True
        Button3.Enabled = True
        SetSettingsEnabled(True)

        ' End closes the process at once after an unattended run. The error paths below never
        ' reach it, so an error leaves the window open with its message.
        If AutoRun Then
            End
        End If

        Exit Sub

' Any runtime error in this method after On Error lands here and shows its number and description
' before the controls are restored.
ErrRtn:
        StrMsg = ""
        StrMsg = StrMsg & "処理中にエラーが発生しました。" & vbCrLf
        StrMsg = StrMsg & vbCrLf
        StrMsg = StrMsg & "ErrNo:" & Err.Number.ToString & vbCrLf
        StrMsg = StrMsg & vbCrLf
        StrMsg = StrMsg & "Err.Description:" & Err.Description.ToString & vbCrLf
        StrMsg = StrMsg & vbCrLf
        MsgBox(StrMsg, MsgBoxStyle.Exclamation, AppTitle)
        Button2.Enabled = True
        Button3.Enabled = True
        SetSettingsEnabled(True)
        Exit Sub

ErrRtn2:
        MsgBox(StrMsg, MsgBoxStyle.Exclamation, AppTitle)
        Button2.Enabled = True
        Button3.Enabled = True
        SetSettingsEnabled(True)
        Exit Sub
    End Sub

    ''' <summary>
    ''' 処理中に読む対象フォルダと設定の入力可否
    ''' </summary>
    Private Sub SetSettingsEnabled(ByVal Enabled As Boolean)
        ' TextBox2 is left out because the loop reads it only once, before starting.
        TextBox1.Enabled = Enabled
        PictureBox4.Enabled = Enabled
        ComboBox1.Enabled = Enabled
        ComboBox2.Enabled = Enabled
        ComboBox3.Enabled = Enabled
        DateTimePicker1.Enabled = Enabled
    End Sub

    Private Sub PictureBox4_Click(sender As Object, e As EventArgs) Handles PictureBox4.Click

        Dim d As FolderBrowserDialog = New FolderBrowserDialog
        d.Description = "フォルダを指定してください。"
        d.RootFolder = Environment.SpecialFolder.Desktop
        d.SelectedPath = 0
        d.ShowNewFolderButton = True
        ' Only an OK result replaces the folder box; cancelling keeps the current path.
        If d.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            TextBox1.Text = d.SelectedPath
        End If

    End Sub

    ''' <summary>
    ''' ファイル整理
    ''' </summary>
    ''' <param name="FunFilename">対象ファイル名</param>
    ''' <param name="FunFileProcess">処理</param>
    ''' <param name="FunFileDate">対象ファイル日付</param>
    Public Function FunFileMaint(ByVal FunFilename As String, ByVal FunFileProcess As Integer, ByVal FunFileDate As Date) As Boolean

        On Error GoTo ErrRtn
        ' Returns False on success and True when any step raises an error. FunFilename is a bare
        ' name joined to the folder in TextBox1, and process values other than 0 to 3 do nothing.
        FunFileMaint = False

        Select Case FunFileProcess
            Case 0      '削除

                'ファイルの削除
                Kill(TextBox1.Text & "\" & FunFilename)

            Case 1      '日単位で纏める
                Dim FolderName_h As String

                ' Files are grouped by the date the loop tested; for example, 2010-01-05 gives
                ' folder "20100105". The folder is created only when it is missing.
                FolderName_h = Format(FunFileDate, "yyyyMMdd")
                '名前を付けてファイルを保存する
                If False = Fso.FolderExists(FolderName_h) Then
                    MkDir(TextBox1.Text & "\" & FolderName_h)
                End If
                ' File.Move raises an error when the target already holds a file of that name,
                ' which sends the function to ErrRtn.
                IO.File.Move(TextBox1.Text & "\" & FunFilename, TextBox1.Text & "\" & FolderName_h & "\" & FunFilename)

            Case 2      '月単位で纏める
                Dim FolderName_h As String

                ' The same date gives "201001", so one folder collects a whole month.
                FolderName_h = Format(FunFileDate, "yyyyMM")
                '名前を付けてファイルを保存する
                If False = Fso.FolderExists(FolderName_h) Then
                    MkDir(TextBox1.Text & "\" & FolderName_h)
                End If
                IO.File.Move(TextBox1.Text & "\" & FunFilename, TextBox1.Text & "\" & FolderName_h & "\" & FunFilename)

            Case 3      '拡張子で纏める
                Dim FolderName_h As String

                ' Mid takes up to four characters after the dot: ".jpg" gives "jpg", ".jpeg" gives
                ' "jpeg" and ".backup" gives "back".
                FolderName_h = Mid(System.IO.Path.GetExtension(FunFilename), 2, 4)
                '名前を付けてファイルを保存する
                If False = Fso.FolderExists(FolderName_h) Then
                    MkDir(TextBox1.Text & "\" & FolderName_h)
                End If
                IO.File.Move(TextBox1.Text & "\" & FunFilename, TextBox1.Text & "\" & FolderName_h & "\" & FunFilename)

        End Select

        Exit Function

ErrRtn:
        FunFileMaint = True
        Exit Function

    End Function

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Stopping first keeps later ticks from entering StartMaintnance again while its DoEvents
        ' calls pump messages.
        Timer1.Stop()
        StartMaintnance()
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click

        Dim wsh = CreateObject("WScript.Shell")
        Dim lnk
        Dim UserDesktop As String
        Dim Appname As String
        UserDesktop = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)

        ' From here on, any error, such as a failing save, goes to ErrRtn, which asks for the
        ' shortcut to be made by hand.
        On Error GoTo ErrRtn


        ' CreateShortcut only builds the shortcut object; nothing is written to disk until save.
        lnk = wsh.CreateShortcut(UserDesktop & "\" & "U_Filing.lnk")

        Appname = System.Reflection.Assembly.GetExecutingAssembly.Location

        ' LastIndexOf counts from zero and Mid from one, so adding 2 starts just after the last
        ' backslash: for "C:\a\U.exe" the index is 4 and Mid starts at 6, giving "U.exe".
        Appname = Mid(Appname, Appname.LastIndexOf("\") + 2, Len(Appname))

        lnk.targetpath = System.Reflection.Assembly.GetExecutingAssembly.Location

        ' These fields follow the order Form1_Load reads. Only the date is kept, so the time of
        ' day is lost and reloads as 23:59:59, or 00:00:00 for "on or after". The last field is
        ' "m", so the shortcut opens for a manual run until it is edited to "a".
        lnk.Arguments = TextBox1.Text & "," & TextBox2.Text & "," & CStr(ComboBox1.SelectedIndex) & "," & _
                  Format(DateTimePicker1.Value, "yyyyMMdd") & "," & CStr(ComboBox2.SelectedIndex) & "," & CStr(ComboBox3.SelectedIndex) & "," & "m"

        lnk.description = Appname & "へのショートカット"

        lnk.iconlocation = System.Reflection.Assembly.GetExecutingAssembly.Location

        lnk.save()

        lnk = Nothing

        StrMsg = ""
        StrMsg = StrMsg & "デスクトップにショートカットを作成しました。" & vbCrLf
        StrMsg = StrMsg & vbCrLf
        StrMsg = StrMsg & "自動実行する場合は、ショートカットのプロパティの" & vbCrLf
        StrMsg = StrMsg & vbCrLf
        StrMsg = StrMsg & "最後のパラメータをmからaに変更します。" & vbCrLf
        StrMsg = StrMsg & vbCrLf
        StrMsg = StrMsg & "詳しくはReadmeをお読みください..." & vbCrLf
        StrMsg = StrMsg & vbCrLf

        MsgBox(StrMsg, vbInformation, AppTitle)

        Exit Sub

ErrRtn:
        StrMsg = ""
        StrMsg = StrMsg & "デスクトップにショートカットを作成できません！" & vbCrLf
        StrMsg = StrMsg & vbCrLf
        StrMsg = StrMsg & "ReadMeを読み手動でショートカットを作成してください" & vbCrLf
        StrMsg = StrMsg & vbCrLf
        StrMsg = StrMsg & CStr(Err.Number) & Err.Description
        MsgBox(StrMsg, MsgBoxStyle.Exclamation, AppTitle)
        Exit Sub

    End Sub

End Class

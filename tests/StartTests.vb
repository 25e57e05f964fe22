''' <summary>
''' 起動: コマンドライン引数の読み込みとフォルダの指定
''' </summary>
Public Class StartTests

    <Theory>
    <InlineData("")>
    <InlineData("C:\only")>
    Public Sub StartWithoutSevenFieldsShowsMessageThenDefaults(ByVal Args As String)
        ' An empty argument, or one with fewer than seven comma fields, shows a message before the
        ' main window. After OK the form holds the defaults: C:\対象フォルダ, jpg, 0, today's date, 0,
        ' 0, m.
        Using App As New UFilingProcess(Args)
            App.WaitWindow(UFilingProcess.MsgTitle)
            Assert.False(UFilingProcess.IsShown(UFilingProcess.MainTitle))
            App.Answer("Return")
            Assert.Equal("C:\対象フォルダ,jpg,0," & Format(Now, "yyyyMMdd") & ",0,0,m", App.SaveSettings())
        End Using
    End Sub

    <Fact>
    Public Sub StartWithSevenFieldsShowsThemAndWaitsForStart()
        Dim Folder = UFilingProcess.NewFolder()
        UFilingProcess.MakeFile(Folder, "a.txt", #1/5/2010 10:00:00 AM#)
        Dim Args = Folder & ",txt,1,20100101,1,2,m"
        ' Seven fields in mode m fill the form without any message and process nothing until Start
        ' is pressed, so a.txt stays in place.
        Using App As New UFilingProcess(Args)
            App.WaitWindow(UFilingProcess.MainTitle)
            Assert.False(UFilingProcess.IsShown(UFilingProcess.MsgTitle))
            Assert.Equal(Args, App.SaveSettings())
            Assert.Equal({"a.txt"}, UFilingProcess.Listing(Folder))
        End Using
    End Sub

    <Fact>
    Public Sub FolderIconChoosesTheFolder()
        Using App As New UFilingProcess("/tmp,txt,1,20100101,1,2,m")
            ' The folder is made under the process's own HOME/Desktop, which the browser shows as
            ' the last folder below its first tree entry.
            Directory.CreateDirectory(Path.Combine(App.Home, "Desktop", "target"))
            'PictureBox4 の中央
            App.ClickDesigned(31, 77)
            App.WaitWindow("フォルダを指定してください。")
            'ツリーの先頭(Desktop)を選んでから、最後のフォルダ(target)へ
            App.Click("Browse For Folder", 77, 70)
            App.Key("Browse For Folder", "End")
            App.Click("OK", 10, 10)
            Assert.Equal(Path.Combine(App.Home, "Desktop", "target") & ",txt,1,20100101,1,2,m", App.SaveSettings())
        End Using
    End Sub

End Class

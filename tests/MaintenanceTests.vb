''' <summary>
''' フォルダ内のファイル処理: 無人実行、開始ボタン、処理の種類と対象の絞り込み
''' </summary>
Public Class MaintenanceTests

    '2 か月にわたる 2 種類の拡張子のファイル
    Private Shared Function SampleFolder() As String
        ' c.txt sits half an hour past midnight on the day after a.txt, so a cut at 5 January
        ' separates the two, while d.txt and e.jpg fall in a second month.
        Dim Folder = UFilingProcess.NewFolder()
        UFilingProcess.MakeFile(Folder, "a.txt", #1/5/2010 3:00:00 PM#)
        UFilingProcess.MakeFile(Folder, "b.jpg", #1/5/2010 3:00:00 PM#)
        UFilingProcess.MakeFile(Folder, "c.txt", #1/6/2010 12:30:00 AM#)
        UFilingProcess.MakeFile(Folder, "d.txt", #2/7/2010 10:00:00 AM#)
        UFilingProcess.MakeFile(Folder, "e.jpg", #2/7/2010 10:00:00 AM#)
        Return Folder
    End Function

    Private Shared Function RunUnattended(ByVal Folder As String, ByVal Fields As String) As String()
        ' The last field "a" selects the unattended mode, so the program must finish and exit by
        ' itself within 60 seconds. The folder is listed only after Dispose has waited for the
        ' process.
        Using App As New UFilingProcess(Folder & "," & Fields & ",a")
            Assert.True(App.Proc.WaitForExit(60000), "the unattended run did not end")
        End Using
        Return UFilingProcess.Listing(Folder)
    End Function

    <Fact>
    Public Sub UnattendedRunMovesIntoMonthFoldersAndEnds()
        ' Action 2 with date kind 1 and comparison 0 takes the txt files updated on or before
        ' 2010-02-28 23:59:59. So a and c go to 201001, d goes to 201002, and the jpg files stay
        ' where they are.
        Assert.Equal({"201001/a.txt", "201001/c.txt", "201002/d.txt", "b.jpg", "e.jpg"},
                     RunUnattended(SampleFolder(), "txt,1,20100228,0,2"))
    End Sub

    <Fact>
    Public Sub StartButtonAsksThenMovesIntoDayFolders()
        Dim Folder = SampleFolder()
        Using App As New UFilingProcess(Folder & ",txt,1,20100105,0,1,m")
            App.Click("開始")
            ' Answering "n" to the confirmation leaves every file untouched. The second Start,
            ' confirmed with Return, moves only a.txt, because c.txt is later than the 5th, and in
            ' mode m the program keeps running.
            App.Answer("n")
            Assert.Equal({"a.txt", "b.jpg", "c.txt", "d.txt", "e.jpg"}, UFilingProcess.Listing(Folder))
            App.Click("開始")
            App.Answer("Return")
            UFilingProcess.WaitUntil(Function() Not File.Exists(Path.Combine(Folder, "a.txt")))
            Assert.Equal({"20100105/a.txt", "b.jpg", "c.txt", "d.txt", "e.jpg"}, UFilingProcess.Listing(Folder))
            Assert.False(App.Proc.HasExited)
        End Using
    End Sub

    '実行中に対象フォルダを打ち替えても、開始したときのフォルダだけを処理する
    <Fact>
    Public Sub FolderTypedDuringTheRunIsLeftAlone()
        Dim Folder = UFilingProcess.NewFolder()
        Dim Other = UFilingProcess.NewFolder()
        ' With 250 files in each folder, the deletion is still running when the folder field is
        ' retyped, and Other must still hold all 250 afterwards.
        For i = 1 To 250
            UFilingProcess.MakeFile(Folder, "f" & i & ".txt", #1/5/2010#)
            UFilingProcess.MakeFile(Other, "f" & i & ".txt", #1/5/2010#)
        Next
        Using App As New UFilingProcess(Folder & ",txt,1,20100105,0,0,m")
            App.Click("開始")
            App.Answer("Return")
            App.ClickDesigned(200, 80)
            App.TypeText(Other)
            Assert.True(UFilingProcess.WaitUntil(Function() UFilingProcess.Listing(Folder).Length = 0), "the started folder was not emptied")
            Assert.Equal(250, UFilingProcess.Listing(Other).Length)
        End Using
    End Sub

    <Fact>
    Public Sub EmptyExtensionTakesEveryFileIntoExtensionFolders()
        Dim Folder = SampleFolder()
        ' An empty extension field takes every file, and f.html5 is expected under html, not
        ' html5.
        UFilingProcess.MakeFile(Folder, "f.html5", #1/5/2010 3:00:00 PM#)
        Assert.Equal({"html/f.html5", "jpg/b.jpg", "jpg/e.jpg", "txt/a.txt", "txt/c.txt", "txt/d.txt"},
                     RunUnattended(Folder, ",1,20100228,0,3"))
    End Sub

    '削除で、日付の種類と比較の方法を確かめる。日付は以前ならその日の 23:59:59、以降ならその日の 0:00 として読まれる
    <Theory>
    <InlineData("1,20100105,0", "b.jpg c.txt d.txt e.jpg f.txt")>
    <InlineData("1,20100105,1", "b.jpg e.jpg")>
    <InlineData("0,20291231,0", "b.jpg e.jpg")>
    Public Sub DeleteKeepsFilesOutsideTheChosenDay(ByVal DateFields As String, ByVal Kept As String)
        Dim Folder = SampleFolder()
        '更新日は 2099 年、作成日は今日
        UFilingProcess.MakeFile(Folder, "f.txt", #1/1/2099#)
        ' With action 0, "on or before the 5th" deletes only a.txt, while "on or after the 5th at
        ' 0:00" deletes all four txt files. Date kind 0 reads the creation date, which is today,
        ' so f.txt goes too despite its 2099 update date.
        Assert.Equal(Kept.Split(" "c), RunUnattended(Folder, "txt," & DateFields & ",0"))
    End Sub

    <Theory>
    <InlineData("a")>
    <InlineData("m")>
    Public Sub MissingFolderShowsMessageAndButtonsWorkAgain(ByVal Mode As String)
        Using App As New UFilingProcess("/tmp/ufiling-missing,txt,1,20100101,0,2," & Mode)
            If Mode = "m" Then
                App.Click("開始")
                App.Answer("Return")
            End If
            App.Answer("Return")
            '無人実行では確認なしにもう一度実行してメッセージを出す
            App.Click("開始")
            App.Answer(If(Mode = "a", "Return", "n"))
            ' Although this run started in mode a, the settings saved afterwards end in m.
            Assert.Equal("/tmp/ufiling-missing,txt,1,20100101,0,2,m", App.SaveSettings())
        End Using
    End Sub

End Class

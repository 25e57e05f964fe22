''' <summary>
''' 設定保存: デスクトップのショートカット
''' </summary>
Public Class ShortcutTests

    <Fact>
    Public Sub SaveSettingsWritesShortcutThatStartsWithTheSameSettings()
        Dim Folder = UFilingProcess.NewFolder()
        Dim Saved As String
        ' The date field "now" is saved as today's yyyyMMdd. Starting again from the saved
        ' arguments must save the identical string.
        Using App As New UFilingProcess(Folder & ",jpg,0,now,1,3,m")
            Saved = App.SaveSettings()
            Dim Shortcut = App.ReadShortcut()
            Assert.Equal(UFilingProcess.ExePath, Shortcut("TargetPath"))
            Assert.Equal(UFilingProcess.ExePath, Shortcut("IconLocation"))
            Assert.EndsWith("U_Filing.exeへのショートカット", Shortcut("Description"))
        End Using
        Assert.Equal(Folder & ",jpg,0," & Format(Now, "yyyyMMdd") & ",1,3,m", Saved)
        Using App As New UFilingProcess(Saved)
            Assert.Equal(Saved, App.SaveSettings())
        End Using
    End Sub

    <Fact>
    Public Sub MissingDesktopFolderShowsMessageAndWritesNothing()
        ' Without a Desktop folder under HOME the save ends in a message. The shortcut writer
        ' creates no folders, so the Desktop folder is still absent afterwards.
        Using App As New UFilingProcess("/tmp,txt,1,20100101,0,2,m", MakeDesktop:=False)
            App.WaitWindow(UFilingProcess.MainTitle)
            App.Click("設定保存")
            App.Answer("Return")
            Assert.False(Directory.Exists(Path.GetDirectoryName(App.ShortcutPath)))
        End Using
    End Sub

End Class

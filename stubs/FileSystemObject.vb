' スタブ: Windows スクリプト ランタイムの Scripting.FileSystemObject の代わり。
' ここには COM がないので、CreateObject("Scripting.FileSystemObject") が ProgId でこのクラスを作る。
' U_Filing が呼ぶメンバだけを System.IO で実装している。
Namespace Scripting

    <System.Runtime.InteropServices.ProgId("Scripting.FileSystemObject")> _
    Public Class FileSystemObject

        'フォルダを取得する(パスはこの時点のカレントフォルダで解決する)
        Public Function GetFolder(ByVal FolderPath As String) As Folder
            Return New Folder(New System.IO.DirectoryInfo(FolderPath))
        End Function

        'フォルダの有無(相対パスはカレントフォルダから)
        Public Function FolderExists(ByVal FolderSpec As String) As Boolean
            Return System.IO.Directory.Exists(FolderSpec)
        End Function

    End Class

    Public Class Folder

        Private Dir As System.IO.DirectoryInfo

        Public Sub New(ByVal Dir As System.IO.DirectoryInfo)
            Me.Dir = Dir
        End Sub

        'フォルダ内のファイル(各ファイルの Name を持つ)
        '呼ばれた時点の一覧を返すので、ループ中にファイルを移動しても一覧は崩れない
        Public ReadOnly Property Files() As System.IO.FileInfo()
            Get
                Return Dir.GetFiles()
            End Get
        End Property

    End Class

End Namespace

' スタブ: Windows シェルの WScript.Shell の代わり。
' ここには COM がないので、CreateObject("WScript.Shell") が ProgId でこのクラスを作る。
' U_Filing が呼ぶメンバだけを持ち、ショートカットの Save は .lnk の代わりに
' 4 つの値を 1 行に 1 つ「名前=値」で書いた小さなテキスト ファイルを作る。
' シェルと同じく、ないフォルダは作らない。
Namespace WScript

    <System.Runtime.InteropServices.ProgId("WScript.Shell")> _
    Public Class Shell

        'ショートカットを作る(Save するまでファイルは書かない)
        Public Function CreateShortcut(ByVal PathLink As String) As Shortcut
            Return New Shortcut(PathLink)
        End Function

    End Class

    Public Class Shortcut

        Public TargetPath As String
        Public Arguments As String
        Public Description As String
        Public IconLocation As String

        Private PathLink As String

        Public Sub New(ByVal PathLink As String)
            Me.PathLink = PathLink
        End Sub

        'ショートカットを保存する
        Public Sub Save()
            System.IO.File.WriteAllLines(PathLink, New String() { _
                "TargetPath=" & TargetPath, _
                "Arguments=" & Arguments, _
                "Description=" & Description, _
                "IconLocation=" & IconLocation})
        End Sub

    End Class

End Namespace

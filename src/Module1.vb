''' <summary>
''' Holds application-wide shared values and a function that counts the files in one folder whose
''' names match a wildcard pattern, showing the running count on Form1's label.
''' </summary>
Module Module1

    Public Const AppTitle = "U_Filing　ファイル管理システム"

    Public AppPath As String

    Public addedFont As System.Drawing.FontFamily
    Public displayFont As System.Drawing.Font

    Public parameta() As String

    Public Fso                      'fso 汎用変数
    Public StrMsg As String         'Debug表示用 メッセージ変数
    Public AutoRun As Boolean       '自動ラン(デバッグ用

    'フォルダの中のファイルの数を調べる関数
    'パラメータ : Fp = 探したいフォルダの場所,Ptn = パターンマッチ(DOS用 Ex: *.*)
    'リターン File数
    Function FilesCount(Fp As String, Ptn As String) As Long

        Dim fl               'File変数
        Dim Fcnt As Long     'File数
        Dim Fld              'Folder変数
        ' This local shadows the module-level Fso, so that variable is left unchanged.
        Dim Fso              'FileSystemObject変数

        Fso = CreateObject("Scripting.FileSystemObject")
        Fld = Fso.GetFolder(Fp)

        For Each fl In Fld.Files
            ' Both sides are lowercased so Like ignores case; "A.TXT" matches "*.txt".
            If (LCase(fl.Name) Like LCase(Ptn)) Then
                Fcnt = Fcnt + 1
                Form1.Label1.Text = "ファイルを検索しています..." & Fcnt
                ' Lets the label repaint while a long scan runs.
                Application.DoEvents()
            End If
        Next fl

        FilesCount = Fcnt
        fl = Nothing
        Fld = Nothing
        Fso = Nothing

    End Function

End Module

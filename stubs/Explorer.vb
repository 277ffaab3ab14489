' 代用品: シェルの窓一覧（GetObject("new:9BA05972-F6A8-11CF-A442-00A0C90A8F39")、ShellWindows）。
' stubs/EXPLORER.EXE が記録したフォルダーを、開いているエクスプローラーの窓として返す。
' 本体に一緒にコンパイルされ、名前空間 nareter の GetObject が Interaction.GetObject より先に選ばれる。
Imports System.IO

Module ExplorerStub

    Private Const ShellWindowsMoniker As String = "new:9BA05972-F6A8-11CF-A442-00A0C90A8F39"

    Private ReadOnly Property ListFile As String
        Get
            Return Path.Combine(Path.GetTempPath(), "explorer_windows.txt")
        End Get
    End Property

    Public Function GetObject(Optional PathName As String = Nothing, Optional [Class] As String = Nothing) As Object
        If PathName <> ShellWindowsMoniker Then Return Interaction.GetObject(PathName, [Class])
        Return New ShellWindows
    End Function

    ' 記録の一行が一つの窓。閉じた窓の行は空になるので、行番号から作る HWND は変わらない
    Public Class ShellWindows
        Private ReadOnly lines As Integer()
        Private ReadOnly folders As String()
        Friend Sub New()
            folders = If(File.Exists(ListFile), File.ReadAllLines(ListFile), New String() {})
            lines = Enumerable.Range(0, folders.Length).Where(Function(i) folders(i) <> "").ToArray()
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return lines.Length
            End Get
        End Property
        Public Function Item(index As Integer) As ShellWindow
            Return New ShellWindow(folders(lines(index)), lines(index))
        End Function
    End Class

    Public Class ShellWindow
        Private ReadOnly folder As String
        Private ReadOnly line As Integer
        Public ReadOnly Property HWND As Long
        ''' <summary>
        ''' Every window gets these fixed bounds in this stub, whereas real shell windows report
        ''' their own position and size.
        ''' </summary>
        Public ReadOnly Property Left As Integer = 100
        Public ReadOnly Property Top As Integer = 100
        Public ReadOnly Property Width As Integer = 800
        Public ReadOnly Property Height As Integer = 600
        Friend Sub New(folder As String, line As Integer)
            Me.folder = folder
            Me.line = line
            HWND = 1000 + line
        End Sub
        ' シェルの場所（"::{CLSID}"、コンピューターなど）の窓にはファイルの場所がない
        Public ReadOnly Property LocationURL As String
            Get
                If folder.StartsWith("::") Then Return ""
                Return New Uri(folder).AbsoluteUri
            End Get
        End Property
        ' 窓を閉じる: 記録のその行を空にする
        Public Sub Quit()
            Dim all As String() = File.ReadAllLines(ListFile)
            all(line) = ""
            File.WriteAllLines(ListFile, all)
        End Sub
    End Class

End Module

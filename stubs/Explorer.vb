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

    Public Class ShellWindows
        Private ReadOnly folders As String()
        Friend Sub New()
            folders = If(File.Exists(ListFile), File.ReadAllLines(ListFile).Where(Function(l) l <> "").ToArray(), New String() {})
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return folders.Length
            End Get
        End Property
        Public Function Item(index As Integer) As ShellWindow
            Return New ShellWindow(folders(index), 1000 + index)
        End Function
    End Class

    Public Class ShellWindow
        Private ReadOnly folder As String
        Public ReadOnly Property HWND As Long
        Public ReadOnly Property Left As Integer = 100
        Public ReadOnly Property Top As Integer = 100
        Public ReadOnly Property Width As Integer = 800
        Public ReadOnly Property Height As Integer = 600
        Friend Sub New(folder As String, handle As Long)
            Me.folder = folder
            HWND = handle
        End Sub
        Public ReadOnly Property LocationURL As String
            Get
                Return New Uri(folder).AbsoluteUri
            End Get
        End Property
        ' 窓を閉じる: 記録から消す
        Public Sub Quit()
            Dim rest As New List(Of String)(File.ReadAllLines(ListFile))
            rest.Remove(folder)
            File.WriteAllLines(ListFile, rest)
        End Sub
    End Class

End Module

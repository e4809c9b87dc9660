Public Class Form1
    Private Sub Form1_DragOver(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles Me.DragOver
        e.Effect = DragDropEffects.All
    End Sub

    Private Sub Form1_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop
        If e.Data.GetDataPresent(DataFormats.FileDrop, False) Then Extract_7z(e.Data.GetData(DataFormats.FileDrop, False))
    End Sub

    Private Sub MenuStrip1_ItemClicked(sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles MenuStrip1.ItemClicked
        MessageBox.Show("제작자: maker@contact.example" & vbCrLf & "홈페이지: http://homepage.example/", "7z Extractor")
    End Sub

    Private Sub Form1_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        If Command.Any Then
            ' GetCommandLineArgs puts the program's own path first, and Extract_7z skips that
            ' entry.
            Extract_7z(Environment.GetCommandLineArgs())
        End If
    End Sub

    Private Sub Extract_7z(ByRef list As String())
        Dim count_x As Byte = 0
        Dim file As String = ""

        For Each file In list
            ' A second counted file shows a warning and returns before any extraction. After the
            ' loop, file holds the last list entry.
            If count_x > 0 Then
                MessageBox.Show("한 개의 파일만 드롭해주세요.", "7z Extractor") : Exit Sub
            ElseIf file <> Application.ExecutablePath Then
                count_x += 1
            End If
        Next

        If Mid(file, Len(file) - 3, 4) = ".001" Then
            If LCase(Mid(file, Len(file) - 6, 3)) = ".7z" Then
                ' For "D:\x\a.7z.001", cutting seven characters gives the output folder "D:\x\a".
                Shell(Application.StartupPath & "\7z.ex_ x -o""" & Mid(file, 1, Len(file) - 7) & """ """ & file & """", AppWinStyle.NormalFocus, True)
            Else
                Shell(Application.StartupPath & "\7z.ex_ x -o""" & Mid(file, 1, Len(file) - 4) & """ """ & file & """", AppWinStyle.NormalFocus, True)
            End If
        ElseIf LCase(Mid(file, Len(file) - 2, 3)) = ".7z" Then
            Shell(Application.StartupPath & "\7z.ex_ x -o""" & Mid(file, 1, Len(file) - 3) & """ """ & file & """", AppWinStyle.NormalFocus, True)
        Else
            MessageBox.Show("*.001 파일 혹은 *.7z 파일을 드롭해주세요.", "7z Extractor") : Exit Sub
        End If
    End Sub
End Class

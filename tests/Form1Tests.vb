''' <summary>
''' Tests drive the main form as the program builds it at start, make real archives with the 7z
''' command-line tool in a fresh temp folder, and hand file names to the form through its protected
''' drag-drop handler. Message boxes are caught by a timer that finds the open box, reads its text
''' and closes it, so modal calls can return. xUnit creates a new class instance for each test, so
''' each test gets its own form and folder from the field initializers.
''' </summary>
Public Class Form1Tests
    ' Creates the main form the way the program's own start does.
    Private Class StartPath
        Inherits _7z_Extractor.My.MyApplication

        ''' <summary>
        ''' OnCreateMainForm is protected on the application base, so this subclass calls it to get
        ''' MainForm set up the same way the program's own start does.
        ''' </summary>
        Function CreateMainForm() As _7z_Extractor.Form1
            OnCreateMainForm()
            Return MainForm
        End Function
    End Class

    Private ReadOnly form As _7z_Extractor.Form1 = New StartPath().CreateMainForm()
    ''' <summary>
    ''' The random name gives each test an empty folder, which the file-list check in
    ''' TwoDroppedFilesAreRefused depends on.
    ''' </summary>
    Private ReadOnly folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName

    ' Makes an archive of one file x.bin with 7z; volumeSize splits it into .001, .002 ...
    Private Sub MakeArchive(name As String, Optional volumeSize As String = "")
        Dim data(4095) As Byte
        ' Seed 1 gives the same 4096 bytes every run, and random bytes barely compress, so -v1k
        ' yields more than one volume.
        Call New Random(1).NextBytes(data)
        File.WriteAllBytes(Path.Combine(folder, "x.bin"), data)
        Dim seven = Process.Start(New ProcessStartInfo("7z", "a " & volumeSize & " " & name & " x.bin") With {.WorkingDirectory = folder, .UseShellExecute = False, .RedirectStandardOutput = True})
        ' Reading all output before WaitForExit keeps 7z from blocking on a full output pipe.
        seven.StandardOutput.ReadToEnd()
        seven.WaitForExit()
        ' Only archives remain, so any x.bin found later must come from extraction.
        File.Delete(Path.Combine(folder, "x.bin"))
    End Sub

    Private Sub Drop(ParamArray names As String())
        Dim files = names.Select(Function(name) Path.Combine(folder, name)).ToArray()
        Drop(New DataObject(DataFormats.FileDrop, files))
    End Sub

    Private Sub Drop(data As IDataObject)
        Dim e As New DragEventArgs(data, 0, 0, 0, DragDropEffects.All, DragDropEffects.All)
        ' OnDragDrop is protected on Control, so reflection raises the form's DragDrop handling
        ' without a real drag.
        GetType(Control).GetMethod("OnDragDrop", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, {e})
    End Sub

    ' Mono's PerformClick leaves ItemClicked out; a mouse click raises it so.
    Private Shared Sub Click(menu As ToolStrip, item As ToolStripItem)
        GetType(ToolStrip).GetMethod("OnItemClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(menu, {New ToolStripItemClickedEventArgs(item)})
    End Sub

    ' Runs the action, closes the message box it shows and returns that box's text.
    Private Shared Function MessageOf(action As Action) As String
        Dim text As String = Nothing
        ' This timer ticks on the message loop that the modal box runs, so the handler fires while
        ' the action is still blocked inside the box.
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick,
            Sub()
                Dim box = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.GetType().Name = "MessageBoxForm")
                If box IsNot Nothing Then
                    ' The box's text sits in a private field; if no box ever appears, text stays
                    ' Nothing.
                    text = box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)
                    box.Close()
                End If
            End Sub
        timer.Start()
        action()
        ' Disposing stops further ticks from touching later forms.
        timer.Dispose()
        Return text
    End Function

    <Fact>
    Public Sub StartShowsPictureLabelAndMenu()
        Assert.NotNull(form.PictureBox1.Image)
        Assert.Equal("*.001 파일 혹은 *.7z 파일을 드롭해주세요.", form.Label1.Text)
        Assert.Equal("정보", form.MenuStrip1.Items(0).Text)
    End Sub

    <Theory>
    <InlineData("a.7z", "a", "")>
    <InlineData("b.7z.001", "b", "-v1k")>
    <InlineData("c.001", "c", "-v1k")>
    Public Sub DroppedArchiveIsExtractedIntoFolderNamedAfterIt(dropped As String, extracted As String, volumeSize As String)
        MakeArchive(extracted & ".7z", volumeSize)
        ' 7z names volumes c.7z.001 and so on; renaming them to c.001 sets up the bare .001 case,
        ' and for the other rows nothing matches.
        For Each volume In Directory.GetFiles(folder, "c.7z.*")
            File.Move(volume, volume.Replace("c.7z.", "c."))
        Next
        Drop(dropped)
        ' A full 4096-byte x.bin in a folder named after the archive, without its extensions,
        ' shows complete extraction.
        Assert.Equal(4096, New FileInfo(Path.Combine(folder, extracted, "x.bin")).Length)
    End Sub

    <Fact>
    Public Sub ArchiveNamedOnCommandLineIsExtractedAtStart()
        MakeArchive("d.7z")
        ' The built exe runs under mono with the archive path as its argument, both quoted in case
        ' of spaces.
        Dim program = Process.Start("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "7zExtractor.exe") & """ """ & Path.Combine(folder, "d.7z") & """")
        Dim extracted = Path.Combine(folder, "d", "x.bin")
        ' This waits up to about 60 seconds, stopping early once the file appears or the program
        ' exits.
        For wait = 1 To 60
            If File.Exists(extracted) OrElse program.WaitForExit(1000) Then Exit For
        Next
        ' The program's form may stay open after extracting, so it is killed rather than left
        ' running.
        If Not program.HasExited Then program.Kill()
        Assert.True(File.Exists(extracted))
    End Sub

    <Fact>
    Public Sub TwoDroppedFilesAreRefused()
        MakeArchive("a.7z")
        MakeArchive("b.7z")
        Assert.Equal("한 개의 파일만 드롭해주세요.", MessageOf(Sub() Drop("a.7z", "b.7z")))
        ' Only the two archives remain, so nothing was extracted.
        Assert.Equal({"a.7z", "b.7z"}, Directory.GetFileSystemEntries(folder).Select(AddressOf Path.GetFileName).OrderBy(Function(name) name))
    End Sub

    <Fact>
    Public Sub OtherKindOfFileIsRefused()
        File.WriteAllText(Path.Combine(folder, "notes.txt"), "notes")
        Assert.Equal("*.001 파일 혹은 *.7z 파일을 드롭해주세요.", MessageOf(Sub() Drop("notes.txt")))
        ' A drop with text and no file list shows no message box at all.
        Assert.Null(MessageOf(Sub() Drop(New DataObject(DataFormats.Text, "a.7z"))))
    End Sub

    <Fact>
    Public Sub MenuShowsMakersContact()
        ' Clicking the first menu item should show a box that contains the maker's contact text.
        Assert.Contains("maker@contact.example", MessageOf(Sub() Click(form.MenuStrip1, form.MenuStrip1.Items(0))))
    End Sub
End Class

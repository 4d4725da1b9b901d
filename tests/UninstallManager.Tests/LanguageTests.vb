' The window started with a language's name, as Sub Main takes it.
Public Class LanguageTests
    Implements IDisposable

    Public Sub New()
        ' Two programs with commands and two products, so the row counts below are 2 and 2.
        resetregistry()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' language is a shared field that Main sets from args, so it is put back for the tests
        ' that follow.
        MD.language = "Việt Nam"
    End Sub

    <Fact>
    Public Sub started_in_english_the_window_shows_english_texts()
        Dim texts() As String = Nothing
        Dim help As String = Nothing
        ' runmain passes "English" to Main, which picks language\English.txt.
        runmain({"English"}, Sub(f)
                                 texts = {f.LV1.Columns(0).Text, f.LV2.Columns(0).Text, f.LV1.Columns(1).Text, f.Butuninstall.Text, f.ButOK.Text, f.Butrefresh.Text, f.Butdel.Text}
                                 ' The help box is read while the window is still open, from
                                 ' inside check.
                                 help = closedialog(AddressOf f.Buthelp.PerformClick)
                             End Sub)
        Assert.Equal({"Program name", "Program name", "Uninstall command", "Uninstall", "OK", "Refresh", "Delete"}, texts)
        Assert.Equal("The programs shown on tab 2 decide what tab 1 lists.", help)
    End Sub

    <Fact>
    Public Sub a_file_without_the_uninstall_header_shows_the_error_and_keeps_vietnamese()
        Dim file As String = IO.Path.Combine(My.Application.Info.DirectoryPath, "language", "Broken.txt")
        ' The file has the [GENERAL] section and nothing after it.
        IO.File.WriteAllText(file, "[GENERAL]" & vbLf & "Program name" & vbLf)
        Dim texts() As String = Nothing
        Dim counts() As Integer = Nothing
        Dim message As String
        Try
            message = runmain({"Broken"}, Sub(f)
                                              texts = {f.LV1.Columns(0).Text, f.Butuninstall.Text, f.Butdel.Text}
                                              counts = {f.LV1.Items.Count, f.LV2.Items.Count}
                                          End Sub)
        Finally
            IO.File.Delete(file)
        End Try
        ' The start shows a MessageBox with the text of a null reference error, yet the window
        ' opens.
        Assert.Contains("Object reference not set", message)
        Assert.Equal({"Tên chương trình", "Gỡ bỏ", "Xóa"}, texts)
        ' The lists are still filled despite the error.
        Assert.Equal({2, 2}, counts)
    End Sub
End Class

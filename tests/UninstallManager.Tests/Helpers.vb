Module Helpers
    Public Const apps As String = "SOFTWARE\Microsoft\Windows\CurrentVersion\Uninstall"
    Public Const products As String = "SOFTWARE\Classes\Installer\Products"

    Sub New()
        ' HKLM of the tests lives in a throwaway folder; Mono reads this on the first registry access.
        Environment.SetEnvironmentVariable("MONO_REGISTRY_PATH", IO.Path.Combine(IO.Path.GetTempPath, IO.Path.GetRandomFileName))
    End Sub

    ' HKLM with two programs, one entry without a command and two installer products.
    Sub resetregistry()
        Registry.LocalMachine.DeleteSubKeyTree("SOFTWARE", False)
        addapp("alpha", "Alpha", "echo alpha")
        addapp("beta", "Beta", "echo beta")
        Registry.LocalMachine.CreateSubKey(apps & "\nocmd").SetValue("DisplayName", "No command")
        addproduct("p1", "Gamma")
        addproduct("p2", "Delta")
    End Sub

    Sub addapp(ByVal name As String, ByVal display As String, ByVal cmd As String)
        Dim key As RegistryKey = Registry.LocalMachine.CreateSubKey(apps & "\" & name)
        key.SetValue("DisplayName", display)
        key.SetValue("UninstallString", cmd)
    End Sub

    Sub addproduct(ByVal name As String, ByVal product As String)
        Registry.LocalMachine.CreateSubKey(products & "\" & name).SetValue("ProductName", product)
    End Sub

    ' The rows' names, sorted here: Mono sorts a list only once its tab has been shown.
    Function names(ByVal lv As ListView) As String()
        Return lv.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).OrderBy(Function(n) n).ToArray
    End Function

    ' Closes an open MessageBox and returns its text; Nothing where none is open.
    Private Function closebox() As String
        Dim box As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.GetType.Name = "MessageBoxForm")
        If box Is Nothing Then Return Nothing
        closebox = box.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box)
        box.Close()
    End Function

    ' Runs action; a timer closes the first MessageBox that it opens, whose text is returned.
    Function closedialog(ByVal action As Action) As String
        Dim text As String = Nothing
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               text = closebox()
                               If text IsNot Nothing Then t.Stop()
                           End Sub
        t.Start()
        action()
        t.Stop()
        Return text
    End Function

    ' Starts the program as Sub Main does and returns the text of a MessageBox that the start opens;
    ' check runs on the shown window, which is closed after. One timer does both, so that the window
    ' is never closed from inside the MessageBox's loop.
    Function runmain(ByVal args() As String, ByVal check As Action(Of Uninstall)) As String
        Dim message As String = Nothing
        Dim failure As Exception = Nothing
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               Dim text As String = closebox()
                               If text IsNot Nothing Then message = text : Return
                               Dim shown As Uninstall = Application.OpenForms.OfType(Of Uninstall).FirstOrDefault(Function(f) f.Visible)
                               If shown Is Nothing Then Return
                               t.Stop()
                               Try
                                   check(shown)
                               Catch ex As Exception
                                   failure = ex
                               End Try
                               shown.Close()
                           End Sub
        t.Start()
        MD.Main(args)
        If failure IsNot Nothing Then Throw failure
        Return message
    End Function
End Module

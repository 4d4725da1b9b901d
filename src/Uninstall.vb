' Lists installed programs found under registry uninstall and installer-product keys in two list
' views, and lets the user rename entries, edit or run an uninstall command, or delete an entry's
' key tree. On load, detect1 fills LV1 from key1, and detect2 fills LV2 from key2 and then key3.
' Each row stores its full registry path in a sub-item, which the OK and delete handlers later
' reopen. The handlers act on LV1 when TC.SelectedIndex is 0 and on LV2 otherwise.
Imports Microsoft.Win32
Public Class Uninstall
    ''' <summary>
    ''' Holds the current row for detect1, detect2 and Butdel_Click; ButOK_Click declares its own
    ''' local of the same name instead.
    ''' </summary>
    Dim item As ListViewItem
    Dim key1 As String = "HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Uninstall"
    Dim key2 As String = "HKEY_LOCAL_MACHINE\SOFTWARE\Classes\Installer\Products"
    Dim key3 As String = "HKEY_CURRENT_USER\Software\Microsoft\Installer\Products"
    ''' <summary>
    ''' Default help text shown by Buthelp_Click; loadlanguage overwrites it from the language file.
    ''' </summary>
    Dim help As String = "Những chương trình hiện trong Tab 2 quyết định Tab 1"
    Private Sub AddRemove_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        MD.SetProcessWorkingSetSize()
        Me.Icon = My.Resources.uninstaller
        detect1()
        detect2()
        ' Only a non-default language reads a file; any failure while reading it is shown as a
        ' message and the form still opens.
        If MD.language <> "Việt Nam" Then
            Try
                loadlanguage()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End If
    End Sub
    Sub loadlanguage()
        ' Expects language\<MD.language>.txt beside the executable: an [UNINSTALL] line, one
        ' skipped line, then the LV1 second column header, the uninstall button text and the help
        ' text, with {ENTER} marking a line break.
        Using sr As System.IO.StreamReader = System.IO.File.OpenText(My.Application.Info.DirectoryPath & "\" & "language" & "\" & MD.language & ".txt")
            ' The marker match ignores case; if no marker is found, ReadLine returns Nothing at
            ' end of file and ToUpper throws, which AddRemove_Load catches.
            Do While sr.ReadLine.ToUpper <> "[UNINSTALL]"

            Loop
            sr.ReadLine()
            LV1.Columns(1).Text = sr.ReadLine.Replace("{ENTER}", vbNewLine)
            Butuninstall.Text = sr.ReadLine.Replace("{ENTER}", vbNewLine)
            help = sr.ReadLine.Replace("{ENTER}", vbNewLine)
        End Using
        Dim arr() As String
        ' Shared captions come from fixed positions 13, 17, 6 and 0 of the array.
        arr = MD.loadgeneralword()
        ButOK.Text = arr(13)
        Butrefresh.Text = arr(17)
        Butdel.Text = arr(6)
        LV1.Columns(0).Text = arr(0)
        LV2.Columns(0).Text = arr(0)
    End Sub
    Private Sub detect1()
        LV1.Items.Clear()
        Dim icon As String
        Dim mainkey As RegistryKey = MD.openkey(key1)
        Dim subkey As RegistryKey
        ' A subkey becomes a row only if both DisplayName and UninstallString are non-empty.
        ' Sub-item 1 holds the command and sub-item 2 the full path key1 & "\" & name.
        For Each kname As String In mainkey.GetSubKeyNames
            kname = key1 & "\" & kname
            subkey = MD.openkey(kname)
            If subkey.GetValue("DisplayName", "") <> "" And subkey.GetValue("UninstallString", "") <> "" Then
                item = LV1.Items.Add(subkey.GetValue("DisplayName", ""))
                item.SubItems.Add(subkey.GetValue("UninstallString", ""))
                item.SubItems.Add(kname)
                ' A subkey without DisplayIcon uses "df" as its icon string, and that string is
                ' both the IL key and the row's ImageKey.
                icon = subkey.GetValue("DisplayIcon", "df")
                IL.Images.Add(icon, MD.geticon(icon))
                item.ImageKey = icon
            End If
            subkey.Close()
        Next
        mainkey.Close()
    End Sub
    Private Sub detect2()
        LV2.Items.Clear()
        Dim icon As String
        Dim mainkey As RegistryKey = MD.openkey(key2)
        Dim subkey As RegistryKey
        If Not mainkey Is Nothing Then
            ' Unlike detect1, every product subkey is listed, even when ProductName is empty;
            ' sub-item 1 holds its full path.
            For Each kname As String In mainkey.GetSubKeyNames
                kname = key2 & "\" & kname
                subkey = MD.openkey(kname)

                item = LV2.Items.Add(subkey.GetValue("ProductName", ""))
                item.SubItems.Add(kname)

                icon = subkey.GetValue("ProductIcon", "df")
                IL.Images.Add(icon, MD.geticon(icon))
                item.ImageKey = icon
                subkey.Close()
            Next
            mainkey.Close()
        End If
        ' Per-user products are appended to the same LV2 list after the machine-wide ones.
        mainkey = MD.openkey(key3)
        If Not mainkey Is Nothing Then
            For Each kname As String In mainkey.GetSubKeyNames
                kname = key3 & "\" & kname
                subkey = MD.openkey(kname)

                item = LV2.Items.Add(subkey.GetValue("ProductName", ""))
                item.SubItems.Add(kname)

                icon = subkey.GetValue("ProductIcon", "df")
                IL.Images.Add(icon, MD.geticon(icon))
                item.ImageKey = icon
                subkey.Close()
            Next
            mainkey.Close()
        End If
    End Sub
    Private Sub ButOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButOK.Click
        If TC.SelectedIndex = 0 Then
            If LV1.SelectedItems.Count > 0 Then
                Dim item As ListViewItem = LV1.SelectedItems(0)
                ' Writes both edited values back to the path stored in sub-item 2, then updates
                ' the row so no rescan is needed.
                Using key As RegistryKey = MD.openkey(item.SubItems(2).Text)
                    key.SetValue("DisplayName", TBname.Text)
                    key.SetValue("UninstallString", TBcmd.Text)
                End Using
                item.Text = TBname.Text
                item.SubItems(1).Text = TBcmd.Text
            End If
        Else
            If LV2.SelectedItems.Count > 0 Then
                Dim item As ListViewItem = LV2.SelectedItems(0)
                ' LV2 rows have no command column, so only ProductName is written, to the path in
                ' sub-item 1.
                Using key As RegistryKey = MD.openkey(item.SubItems(1).Text)
                    key.SetValue("ProductName", TBname.Text)
                End Using
                item.Text = TBname.Text
            End If
        End If

    End Sub

    Private Sub Butuninstall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Butuninstall.Click
        If LV1.SelectedItems.Count > 0 Then
            ' Passing True makes Shell wait until the command exits, so the rescan afterwards
            ' shows whether the entry is gone.
            Shell(LV1.SelectedItems(0).SubItems(1).Text, AppWinStyle.NormalFocus, True)
            detect1()
        End If
    End Sub

    Private Sub Butdel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Butdel.Click
        If TC.SelectedIndex = 0 Then
            ' Each selected row's whole key tree is deleted at its stored path before the row is
            ' removed from the list.
            For Each item In LV1.SelectedItems
                MD.delkeytree(item.SubItems(2).Text)
                item.Remove()
            Next
        Else
            For Each item In LV2.SelectedItems
                MD.delkeytree(item.SubItems(1).Text)
                item.Remove()
            Next

        End If
    End Sub

    Private Sub Butrefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Butrefresh.Click
        detect1()
        detect2()
    End Sub

    Private Sub LV1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LV1.SelectedIndexChanged
        If LV1.SelectedItems.Count > 0 Then
            TBname.Text = LV1.SelectedItems(0).Text
            TBcmd.Text = LV1.SelectedItems(0).SubItems(1).Text
        Else
            TBname.Clear()
            TBcmd.Clear()
        End If
    End Sub

    Private Sub Buthelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Buthelp.Click
        MessageBox.Show(help)
    End Sub

    Private Sub TC_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TC.SelectedIndexChanged
        ' Only LV1 rows carry an uninstall command, so the command box and the run button are
        ' usable only when TC.SelectedIndex is 0.
        If TC.SelectedIndex = 0 Then
            TBcmd.Enabled = True
            Butuninstall.Enabled = True
        Else
            TBcmd.Enabled = False
            Butuninstall.Enabled = False
        End If
    End Sub

    Private Sub LV2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LV2.SelectedIndexChanged
        ' LV2 rows expose only a name, so TBcmd is left untouched.
        If LV2.SelectedItems.Count > 0 Then
            TBname.Text = LV2.SelectedItems(0).Text
        Else
            TBname.Clear()
        End If
    End Sub

End Class

' The jobs of the window, each through the form as Sub Main shows it.
Public Class FormTests
    Implements IDisposable
    ''' <summary>
    ''' Created only by open, so Dispose closes a window just for the tests that opened one.
    ''' </summary>
    Private form As Uninstall

    Public Sub New()
        ' Each test starts from the same HKLM: alpha, beta and nocmd under apps, p1 and p2 under
        ' products.
        resetregistry()
    End Sub

    Private Sub open()
        ' The lists are filled from the registry by the time open returns, so keys added later
        ' appear only after Butrefresh or an uninstall.
        form = New Uninstall
        form.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If form IsNot Nothing Then form.Close()
    End Sub

    <Fact>
    Public Sub open_lists_programs_with_a_command_and_the_products_of_both_keys()
        ' Epsilon lives in HKCU's product key and is deleted as soon as open returns, so finding
        ' it in LV2 proves the list was read at open from both hives.
        Dim user As String = "Software\Microsoft\Installer\Products\umtest"
        Registry.CurrentUser.CreateSubKey(user).SetValue("ProductName", "Epsilon")
        Try
            open()
        Finally
            Registry.CurrentUser.DeleteSubKeyTree(user)
        End Try
        ' nocmd has a DisplayName but no UninstallString, so tab 1 shows only Alpha and Beta.
        Assert.Equal({"Alpha", "Beta"}, names(form.LV1))
        Assert.Equal("echo alpha", form.LV1.Items(0).SubItems(1).Text)
        Assert.Equal({"Delta", "Epsilon", "Gamma"}, names(form.LV2))
    End Sub

    <Fact>
    Public Sub selecting_a_row_fills_the_boxes_and_no_row_clears_them()
        open()
        form.LV1.Items(1).Selected = True
        Assert.Equal({"Beta", "echo beta"}, {form.TBname.Text, form.TBcmd.Text})
        ' With no row selected, both boxes are emptied again.
        form.LV1.SelectedItems.Clear()
        Assert.Equal({"", ""}, {form.TBname.Text, form.TBcmd.Text})
        ' Index 1 is tab 2; LV2 rows fill TBname the same way.
        form.TC.SelectedIndex = 1
        form.LV2.Items(0).Selected = True
        Assert.Equal("Delta", form.TBname.Text)
        form.LV2.SelectedItems.Clear()
        Assert.Equal("", form.TBname.Text)
    End Sub

    <Fact>
    Public Sub ok_writes_the_boxes_to_the_selected_row_and_its_key()
        open()
        ' With no row selected, OK changes neither the rows nor the alpha key.
        form.TBname.Text = "Nobody"
        form.ButOK.PerformClick()
        Assert.Equal({"Alpha", "Beta"}, names(form.LV1))
        Assert.Equal("Alpha", Registry.LocalMachine.OpenSubKey(apps & "\alpha").GetValue("DisplayName"))

        form.LV1.Items(0).Selected = True
        form.TBname.Text = "Alpha 2"
        form.TBcmd.Text = "echo alpha 2"
        ' OK writes both boxes to DisplayName and UninstallString of the row's key and to both
        ' columns of the row.
        form.ButOK.PerformClick()
        Dim key As RegistryKey = Registry.LocalMachine.OpenSubKey(apps & "\alpha")
        Assert.Equal({"Alpha 2", "echo alpha 2"}, {key.GetValue("DisplayName"), key.GetValue("UninstallString")})
        Assert.Equal({"Alpha 2", "echo alpha 2"}, {form.LV1.Items(0).Text, form.LV1.Items(0).SubItems(1).Text})

        form.TC.SelectedIndex = 1
        ' Items(1) is the Gamma row, key p1, as the ProductName check below shows.
        form.LV2.Items(1).Selected = True
        form.TBname.Text = "Gamma 2"
        form.ButOK.PerformClick()
        Assert.Equal("Gamma 2", Registry.LocalMachine.OpenSubKey(products & "\p1").GetValue("ProductName"))
        Assert.Equal("Gamma 2", form.LV2.Items(1).Text)
    End Sub

    <Fact>
    Public Sub uninstall_waits_for_the_command_then_reloads_tab_1()
        Dim trace As String = IO.Path.Combine(IO.Path.GetTempPath, IO.Path.GetRandomFileName)
        ' The command sleeps one second before creating trace, so the file existing right after
        ' the click shows the click waited for the command.
        addapp("alpha", "Alpha", "sh -c ""sleep 1; touch " & trace & """")
        open()
        ' Zeta is added after open, so it is listed only if uninstall reloads tab 1.
        addapp("zeta", "Zeta", "echo zeta")
        form.LV1.Items(0).Selected = True
        form.Butuninstall.PerformClick()
        Assert.True(IO.File.Exists(trace))
        Assert.Equal({"Alpha", "Beta", "Zeta"}, names(form.LV1))
        IO.File.Delete(trace)
    End Sub

    <Fact>
    Public Sub delete_removes_the_selected_rows_and_their_keys_with_subkeys()
        ' A subkey under alpha makes the delete remove a whole tree, not just an empty key.
        Registry.LocalMachine.CreateSubKey(apps & "\alpha\parts")
        open()
        form.LV1.Items(0).Selected = True
        form.LV1.Items(1).Selected = True
        form.Butdel.PerformClick()
        Assert.Empty(form.LV1.Items)
        ' nocmd was never listed, so it is the only key left.
        Assert.Equal({"nocmd"}, Registry.LocalMachine.OpenSubKey(apps).GetSubKeyNames)

        form.TC.SelectedIndex = 1
        form.LV2.Items(0).Selected = True
        form.LV2.Items(1).Selected = True
        form.Butdel.PerformClick()
        Assert.Empty(form.LV2.Items)
        Assert.Empty(Registry.LocalMachine.OpenSubKey(products).GetSubKeyNames)
    End Sub

    <Fact>
    Public Sub refresh_lists_entries_added_after_start()
        open()
        addapp("zeta", "Zeta", "echo zeta")
        addproduct("p3", "Omega")
        form.Butrefresh.PerformClick()
        Assert.Equal({"Alpha", "Beta", "Zeta"}, names(form.LV1))
        Assert.Equal({"Delta", "Gamma", "Omega"}, names(form.LV2))
    End Sub

    <Fact>
    Public Sub help_shows_the_help_text()
        open()
        ' No language was passed, so the help text is the Vietnamese one.
        Assert.Equal("Những chương trình hiện trong Tab 2 quyết định Tab 1", closedialog(AddressOf form.Buthelp.PerformClick))
    End Sub

    <Fact>
    Public Sub tab_2_turns_command_editing_and_uninstall_off_and_tab_1_on()
        open()
        form.TC.SelectedIndex = 1
        Assert.Equal({False, False}, {form.TBcmd.Enabled, form.Butuninstall.Enabled})
        form.TC.SelectedIndex = 0
        Assert.Equal({True, True}, {form.TBcmd.Enabled, form.Butuninstall.Enabled})
    End Sub

    <Fact>
    Public Sub geticon_gives_an_icon_for_a_quoted_file_with_an_index_a_missing_file_and_df()
        ' Under Mono every file's icon is the default one, so only the branches' answers are checked.
        For Each value As String In {"""/bin/sh"",0", "/no/such/file.exe", "df"}
            ' Each value takes a different branch of geticon: ",0" is stripped and the quotes
            ' trimmed, the missing file falls to the default, and "df" has no comma and is no
            ' file.
            Assert.NotNull(MD.geticon(value))
        Next
    End Sub
End Class

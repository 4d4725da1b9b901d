Imports Microsoft.Win32
Module MD
    Public language As String = "Việt Nam"
    Private Declare Function SetProcessWorkingSetSize Lib "kernel32" (ByVal hProcess As IntPtr, ByVal minimum As IntPtr, ByVal maximum As IntPtr) As Boolean
    Sub Main(ByVal args() As String)
        ' The first argument names the language file; without one the Vietnamese texts stay.
        If args.Length > 0 Then language = args(0)
        Application.Run(New Uninstall)
    End Sub
    Sub SetProcessWorkingSetSize()
        ' -1, -1 asks Windows to trim the working set. Without kernel32 (Mono) nothing is done.
        Try
            SetProcessWorkingSetSize(Process.GetCurrentProcess.Handle, New IntPtr(-1), New IntPtr(-1))
        Catch ex As DllNotFoundException
        End Try
    End Sub
    Function openkey(ByVal path As String) As RegistryKey
        ' path starts with the hive's name; the key is opened for writing, Nothing if it is absent.
        Dim i As Integer = path.IndexOf("\")
        Dim hive As RegistryKey = Registry.LocalMachine
        If path.Substring(0, i) = "HKEY_CURRENT_USER" Then hive = Registry.CurrentUser
        Return hive.OpenSubKey(path.Substring(i + 1), True)
    End Function
    Sub delkeytree(ByVal path As String)
        Dim i As Integer = path.LastIndexOf("\")
        Using parent As RegistryKey = openkey(path.Substring(0, i))
            parent.DeleteSubKeyTree(path.Substring(i + 1))
        End Using
    End Sub
    Function geticon(ByVal value As String) As Icon
        ' A DisplayIcon or ProductIcon value: a file path, maybe quoted, maybe with ",index".
        Dim i As Integer = value.LastIndexOf(",")
        If i > 0 AndAlso IsNumeric(value.Substring(i + 1)) Then value = value.Substring(0, i)
        value = value.Trim.Trim(Chr(34))
        If System.IO.File.Exists(value) Then Return Icon.ExtractAssociatedIcon(value)
        Return SystemIcons.Application
    End Function
    Function loadgeneralword() As String()
        ' The [GENERAL] section of the language file: one word a line, up to an empty line.
        Dim words As New List(Of String)
        Using sr As System.IO.StreamReader = System.IO.File.OpenText(My.Application.Info.DirectoryPath & "\" & "language" & "\" & language & ".txt")
            Do While sr.ReadLine.ToUpper <> "[GENERAL]"

            Loop
            Dim line As String = sr.ReadLine
            Do While line <> ""
                words.Add(line.Replace("{ENTER}", vbNewLine))
                line = sr.ReadLine
            Loop
        End Using
        Return words.ToArray
    End Function
End Module

Imports System.IO
Imports Microsoft.Win32
Imports Xunit

Public Class ListTests
    Public Sub New()
        ' Every test starts from emptied keys and folders.
        Clean()
    End Sub

    <Fact>
    Public Sub StartCreatesTheStoreAndListsEveryEntry()
        Plant(Registry.LocalMachine, Run, "lmrun", """C:\Tools\a.exe"" /x")
        Plant(Registry.CurrentUser, Run, "curun", "C:\b.exe")
        Plant(Registry.LocalMachine, RunOnce, "lmonce", "C:\c.exe")
        Plant(Registry.CurrentUser, RunOnce, "cuonce", "C:\d.exe")
        Plant(Registry.CurrentUser, Store & "HKCUonce", "off", "C:\e.exe")
        File.WriteAllText(Path.Combine(AllUsers, "tool.cmd"), "")
        File.WriteAllText(Path.Combine(AllUsers, "desktop.ini"), "")
        Directory.CreateDirectory(DisabledAllUsers)
        File.WriteAllText(Path.Combine(DisabledAllUsers, "old.cmd"), "")

        Dim f = ShowMain()

        ' Rows come in a fixed order: HKLM Run, HKCU Run, HKLM RunOnce, HKCU RunOnce, then store
        ' values shown under their source key with No, then startup files and disabled files.
        ' desktop.ini is left out, and quoted commands stay verbatim.
        Assert.Equal({"Yes|lmrun|HKLM>RUN|""C:\Tools\a.exe"" /x", "Yes|curun|HKCU>RUN|C:\b.exe",
                      "Yes|lmonce|HKLM>RUNONCE|C:\c.exe", "Yes|cuonce|HKCU>RUNONCE|C:\d.exe",
                      "No|off|HKCU>RUNONCE|C:\e.exe",
                      "Yes|tool.cmd|Startup folder>ALL USERS|" & Path.Combine(AllUsers, "tool.cmd"),
                      "No|old.cmd|Startup folder>ALL USERS|" & Path.Combine(DisabledAllUsers, "old.cmd")}, Rows(f))
        ' Load creates all four store subkeys and the disableduser folder even where nothing was
        ' planted, after Clean removed them.
        For Each part As String In {"HKLM", "HKCU", "HKLMonce", "HKCUonce"}
            Assert.NotNull(Registry.CurrentUser.OpenSubKey(Store & part))
        Next
        Assert.True(Directory.Exists(Application.StartupPath & "\disableduser"))
        f.Close()
    End Sub
End Class

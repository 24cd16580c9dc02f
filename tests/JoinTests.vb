Imports System.IO
Imports Microsoft.Win32
Imports Xunit

Public Class JoinTests
    Public Sub New()
        Clean()
    End Sub

    <Fact>
    Public Sub KeyTRefreshesTheList()
        Dim f = ShowMain()
        Plant(Registry.CurrentUser, Run, "late", "C:\late.exe")
        Raise(List(f), "WndProc", Message.Create(List(f).Handle, &H102, New IntPtr(AscW("t"c)), IntPtr.Zero))
        Assert.Contains("Yes|late|HKCU>RUN|C:\late.exe", Rows(f))
        f.Close()
    End Sub

    <Fact>
    Public Sub StartupFileIsDisabledIntoTheProgramFolderAndEnabledBack()
        File.WriteAllText(Path.Combine(AllUsers, "tool.cmd"), "")
        Dim f = ShowMain()
        Answer(DialogResult.OK, Sub() Click(f, "tool.cmd", "DisableToolStripMenuItem"), f)
        Assert.False(File.Exists(Path.Combine(AllUsers, "tool.cmd")))
        Assert.Equal({"No|tool.cmd|Startup folder>ALL USERS|" & Path.Combine(DisabledAllUsers, "tool.cmd")}, Rows(f))
        Answer(DialogResult.OK, Sub() Click(f, "tool.cmd", "DisableToolStripMenuItem"), f)
        Assert.True(File.Exists(Path.Combine(AllUsers, "tool.cmd")))
        Assert.Equal({"Yes|tool.cmd|Startup folder>ALL USERS|" & Path.Combine(AllUsers, "tool.cmd")}, Rows(f))
        f.Close()
    End Sub

    <Fact>
    Public Sub IconClickOpensTheAboutWindowWithTheProductVersion()
        Dim f = ShowMain()
        Dim icon As PictureBox = f.Controls("FormMenu").Controls("PictureBox2")
        Dim about = Answer(DialogResult.OK, Sub() Raise(icon, "OnClick", EventArgs.Empty), f).Single()
        Assert.IsType(Of DrateBex.Form4)(about)
        Assert.Equal("1.2.0.0", about.Controls("Label4").Text)
        f.Close()
    End Sub
End Class

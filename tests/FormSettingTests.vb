Imports System.Collections.Generic
Imports System.Diagnostics
Imports System.IO
Imports System.Reflection

' Runs FormSetting as the program builds it, on the display that xvfb-run gives, in the
' program's own folder; each test puts IP.txt and NetID.txt back as it found them.
Public Class FormSettingTests
    Implements IDisposable

    Private ReadOnly Folder As String = My.MyProject.Application.Info.DirectoryPath
    Private ReadOnly IPFile As String = Path.Combine(Folder, "IP.txt")
    Private ReadOnly IDFile As String = Path.Combine(Folder, "NetID.txt")
    ''' <summary>
    ''' Holds the bytes of each file that existed before the test, keyed by its path, so that
    ''' Dispose can put it back.
    ''' </summary>
    Private ReadOnly Found As New Dictionary(Of String, Byte())

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test starts with neither IP.txt nor
    ''' NetID.txt in the folder.
    ''' </summary>
    Public Sub New()
        For Each FilePath In {IPFile, IDFile}
            If File.Exists(FilePath) Then
                Found(FilePath) = File.ReadAllBytes(FilePath)
                File.Delete(FilePath)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Deletes whatever the test wrote before restoring the saved bytes. File.Delete does not throw
    ''' when the file is absent, so files the test never created are fine.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each FilePath In {IPFile, IDFile}
            File.Delete(FilePath)
            If Found.ContainsKey(FilePath) Then File.WriteAllBytes(FilePath, Found(FilePath))
        Next
    End Sub

    ' Clicks the button and returns the text of the message box it shows, or Nothing.
    Private Shared Function ClickAndReadMessage(ByVal Button As Button) As String
        Dim Message As String = Nothing
        ' This Windows Forms timer ticks on the UI thread. A modal message box keeps pumping
        ' messages, so the tick can run while PerformClick is still blocked inside the box.
        Using Watch As New Timer With {.Interval = 50}
            AddHandler Watch.Tick,
                Sub()
                    For Each Open As Form In Application.OpenForms
                        ' Finds the box by the internal type name and private field of the Windows
                        ' Forms implementation in use. A different implementation would never
                        ' match, and the function would return Nothing.
                        If Open.GetType().FullName = "System.Windows.Forms.MessageBox+MessageBoxForm" Then
                            Message = CStr(Open.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(Open))
                            ' Closing the box ends its modal loop, which lets PerformClick return
                            ' and the timer be disposed.
                            Open.Close()
                            Exit For
                        End If
                    Next
                End Sub
            Watch.Start()
            Button.PerformClick()
        End Using
        Return Message
    End Function

    <Fact>
    Public Sub Start_OpensTheSettingsWindowAndStaysUp()
        ' Runs the built assembly under mono as a separate process. The path is quoted so a folder
        ' with spaces still works.
        Dim Info As New ProcessStartInfo("mono", """" & GetType(FormSetting).Assembly.Location & """") With {.UseShellExecute = False}
        Using Program As Process = Process.Start(Info)
            Try
                ' WaitForExit returns False while the process is still running after five seconds.
                Assert.False(Program.WaitForExit(5000), "the program ended at its start")
                ' xwininfo prints every window on the X display, with each title in double quotes,
                ' so the check matches the whole title.
                Dim Windows As Process = Process.Start(New ProcessStartInfo("xwininfo", "-root -tree") With {.UseShellExecute = False, .RedirectStandardOutput = True})
                Assert.Contains("""远程连接设置""", Windows.StandardOutput.ReadToEnd())
            Finally
                ' Runs in Finally so that a failed assertion does not leave the program running.
                If Not Program.HasExited Then Program.Kill()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Load_ShowsTheSavedValuesOrPort4001WithoutIPFile()
        ' With no files present, the form shows an empty IP and the default port.
        Using Form As New FormSetting
            Form.Show()
            Assert.Equal("", Form.TextIP.Text)
            Assert.Equal("4001", Form.TextPort.Text)
        End Using
        File.WriteAllLines(IPFile, {"192.168.1.20", "5000"})
        File.WriteAllLines(IDFile, {"NET-7"})
        Using Form As New FormSetting
            Form.Show()
            Assert.Equal("192.168.1.20", Form.TextIP.Text)
            Assert.Equal("5000", Form.TextPort.Text)
            Assert.Equal("NET-7", Form.TextID.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Save_WritesBothFilesSaysSavedAndCloses()
        Using Form As New FormSetting
            Form.Show()
            Form.TextIP.Text = " 10.0.0.5 "
            Form.TextPort.Text = "6000"
            Form.TextID.Text = "ID-42"
            Assert.Equal("保存成功", ClickAndReadMessage(Form.BtnStart))
            Assert.True(Form.IsDisposed)
        End Using
        Assert.Equal({"10.0.0.5", "6000"}, File.ReadAllLines(IPFile))
        Assert.Equal({"ID-42"}, File.ReadAllLines(IDFile))
    End Sub

    <Fact>
    Public Sub Save_EachCheckShowsItsMessageAndWritesNothing()
        ' Each entry is the IP text, the port text and the expected message. A port of one space
        ' counts as empty, a three-part address is invalid, and "40.01" is not an integer.
        Dim Cases = {({"", "4001", "请输入IP地址"}),
                     ({"10.0.0.5", " ", "请输入端口"}),
                     ({"10.0.0", "4001", "请输入有效IP地址"}),
                     ({"10.0.0.5", "40.01", "请输入整数"})}
        For Each Entry In Cases
            Using Form As New FormSetting
                Form.Show()
                Form.TextIP.Text = Entry(0)
                Form.TextPort.Text = Entry(1)
                Assert.Equal(Entry(2), ClickAndReadMessage(Form.BtnStart))
                Assert.False(Form.IsDisposed)
            End Using
            Assert.False(File.Exists(IPFile))
            Assert.False(File.Exists(IDFile))
        Next
    End Sub

    <Fact>
    Public Sub Close_ClosesAndWritesNothing()
        Using Form As New FormSetting
            Form.Show()
            Form.TextIP.Text = "10.0.0.5"
            ' Nothing means the click showed no message box before it returned.
            Assert.Null(ClickAndReadMessage(Form.BtnClose))
            Assert.True(Form.IsDisposed)
        End Using
        Assert.False(File.Exists(IPFile))
        Assert.False(File.Exists(IDFile))
    End Sub
End Class

' Lets the user edit a target IP, port and ID, which persist as text files in the application
' directory. On load, IP.txt supplies the IP and port and NetID.txt supplies the ID. If IP.txt is
' absent, the port defaults to 4001. Start validates the fields, rewrites both files and closes
' the form; Close discards any edits.
Imports System.Text.RegularExpressions

Public Class FormSetting

    Private Sub BtnStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnStart.Click
        If TextIP.Text.Trim = "" Then
            MessageBox.Show("请输入IP地址", "提示")
            Exit Sub
        End If
        If TextPort.Text.Trim = "" Then
            MessageBox.Show("请输入端口", "提示")
            Exit Sub
        End If
        ' Only the shape of four dotted groups of one to three digits is checked, with no
        ' per-group value range.
        If Regex.IsMatch(TextIP.Text.Trim, "^\d{1,3}\.\d{1,3}\.\d{1,3}\.\d{1,3}$") = False Then
            MessageBox.Show("请输入有效IP地址", "提示")
            Exit Sub
        End If
        ' Accepts any integer text: "4001", "0" and "-5" pass, "080" and "+5" fail; the range is
        ' checked next.
        If Regex.IsMatch(TextPort.Text.Trim, "(^[1-9][0-9]*$)|(^0$)|(^\-[1-9][0-9]*$)") = False Then
            MessageBox.Show("请输入整数", "提示")
            Exit Sub
        End If
        ' Here "0" and "-5" fail, as does "70000", since 70000 exceeds MaxPort (65535).
        If Val(TextPort.Text.Trim) < 1 Or Val(TextPort.Text.Trim) > Net.IPEndPoint.MaxPort Then
            MessageBox.Show("请输入有效端口", "提示")
            Exit Sub
        End If

        ' One file number serves both files because each is closed before the next FileOpen.
        Dim FileNumber As Integer = FreeFile()

        ' Output mode overwrites the file, and the IP-then-port line order must match what Load
        ' reads back.
        FileOpen(FileNumber, My.Application.Info.DirectoryPath & "\IP.txt", OpenMode.Output)
        PrintLine(FileNumber, TextIP.Text.Trim)
        PrintLine(FileNumber, TextPort.Text.Trim)
        FileClose(FileNumber)

        FileOpen(FileNumber, My.Application.Info.DirectoryPath & "\NetID.txt", OpenMode.Output)
        PrintLine(FileNumber, TextID.Text.Trim)
        FileClose(FileNumber)

        MessageBox.Show("保存成功", "提示")

        Me.Close()
    End Sub

    Private Sub BtnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClose.Click
        Me.Close()
    End Sub

    Private Sub FormSetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim FileNumber As Integer = FreeFile()
        If IO.File.Exists(My.Application.Info.DirectoryPath & "\IP.txt") = True Then
            FileOpen(FileNumber, My.Application.Info.DirectoryPath & "\IP.txt", OpenMode.Input)
            ' Reads the first line as the IP and the second as the port, the order Start writes
            ' them.
            TextIP.Text = LineInput(FileNumber).Trim
            TextPort.Text = LineInput(FileNumber).Trim
            FileClose(FileNumber)
        Else
            TextPort.Text = "4001"
        End If

        If IO.File.Exists(My.Application.Info.DirectoryPath & "\NetID.txt") = True Then
            FileOpen(FileNumber, My.Application.Info.DirectoryPath & "\NetID.txt", OpenMode.Input)
            TextID.Text = LineInput(FileNumber).Trim
            FileClose(FileNumber)
        End If
    End Sub
End Class

' Fills the free space of a chosen drive with files of random bytes, then optionally deletes them.
' Loading the form lists the drives, and choosing one shows its label and free gigabytes in
' Label4. A non-empty Label4 is what lets Button1 start. Button1 runs the write loop on the UI
' thread and pumps messages so that a click on OK can set the shared exi flag, which the loop
' checks before each write; once OK reads "close", it exits instead.
Option Explicit On
Imports System.IO

Public Class Form1
    Private exi As Boolean = False


    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' add items to combobox GUI
        For Each drive As IO.DriveInfo In My.Computer.FileSystem.Drives
            lwbox.Items.Add(drive.Name)
            Label4.Text = ""
        Next
    End Sub

    'combobox group
    Private Sub lwbox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lwbox.SelectedIndexChanged
        Dim di As DriveInfo = New DriveInfo(lwbox.SelectedItem)
        Try
            ' Free bytes are divided by 2^30 and shown as whole gigabytes; if the drive is not
            ' ready, reading it throws and Label4 is cleared, which keeps Button1 from starting.
            Label4.Text = di.VolumeLabel & " " & Format(di.TotalFreeSpace / 1073741824, "###0 GB free")

        Catch ex As Exception
            Label4.Text = ""
        End Try

    End Sub

    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK.Click
        If OK.Text = "close" Then Application.Exit() Else exi = True
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim bytebuffer() As Byte
        Dim tempFolder As String
        Dim fileBase As String

        Dim di As DriveInfo

        If Label4.Text = "" Then Exit Sub

        ' disable start button / OK button becomes stop button
        lwbox.Enabled = False
        Button1.Enabled = False

        OK.Focus()
        OK.Text = "stop"

        ' create folder
        tempFolder = Path.Combine(lwbox.SelectedItem, "rfhs_temp")
        My.Computer.FileSystem.CreateDirectory(tempFolder)

        ' create temp files
        fileBase = Path.Combine(tempFolder, "byte" & Format(Now, " HHmmss") & ".")
        Dim r As New System.Random
        ' An upper bound of 500000 gives 500001 bytes, so 201 appends make each block file
        ' 100500201 bytes.
        ReDim bytebuffer(500000)
        Dim block As Integer = 0

        Do
            r.NextBytes(bytebuffer)
            'show current free space on drive:
            di = New DriveInfo(lwbox.SelectedItem)
            Label4.Text = di.VolumeLabel & " " & Format(di.TotalFreeSpace / 1073741824, "###0 GB free")

            'write block and update PB
            For i As Integer = 0 To 200
                If exi = True Then GoTo no_free_space

                ' i runs from 0 to 200, so i / 2 maps onto the bar's 0 to 100.
                PB.Value = CInt(i / 2)
                PB.Refresh()
                ' This lets the OK click run and set exi; without it, the check above would never
                ' see True.
                Application.DoEvents()
                Try
                    My.Computer.FileSystem.WriteAllBytes(fileBase & block, bytebuffer, True)
                Catch ex As Exception
                    ' on write error fill the remaining free space, at most one more buffer
                    di = New DriveInfo(lwbox.SelectedItem)
                    If di.TotalFreeSpace > 1024 Then
                        ' The upper bound is free space minus 1000, capped at the current bound;
                        ' for example, 300000 bytes free gives a 299001-byte buffer.
                        ReDim bytebuffer(CInt(Math.Min(di.TotalFreeSpace - 1000, bytebuffer.Length - 1)))
                    Else
                        GoTo no_free_space
                    End If
                    r.NextBytes(bytebuffer)
                    Try
                        My.Computer.FileSystem.WriteAllBytes(fileBase & block, bytebuffer, True)
                    Catch
                        ' the drive takes no more, whatever the reason: end the run as when it is full
                    End Try
                    GoTo no_free_space
                End Try
            Next i
            block += 1
            Label1.Text = "written block " & block
        Loop

no_free_space:
        PB.Value = 0
        If cb_del.Checked Then My.Computer.FileSystem.DeleteDirectory(tempFolder, FileIO.DeleteDirectoryOption.DeleteAllContents)

        di = New DriveInfo(lwbox.SelectedItem)
        Label4.Text = di.VolumeLabel & " " & Format(di.TotalFreeSpace / 1073741824, "###0 GB free")
        OK.Text = "close"
        Label1.Text = "written block 0"

        ' enable start button
        lwbox.Enabled = True
        Button1.Enabled = True

        ' Without this reset, the next run would stop at its first check.
        exi = False
    End Sub
End Class

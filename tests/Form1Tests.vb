Imports System.IO
Imports System.Windows.Forms
Imports Xunit

' Mounts the stand-in drive from stubs/ for the tests and unmounts it after. It is mounted inside
' a second stand-in, so that a path joined wrongly beside it fills no real disk either.
Public Class StandInDrive
    Implements IDisposable
    ''' <summary>
    ''' Dir lies inside outer, so New mounts outer first and Dispose unmounts it last, in the
    ''' reverse order.
    ''' </summary>
    Private ReadOnly outer As String = "/tmp/rfhs-tests"
    Public ReadOnly Dir As String = "/tmp/rfhs-tests/drive"

    Public Sub New()
        Run("mount", outer)
        Run("mount", Dir)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Run("umount", Dir)
        Run("umount", outer)
    End Sub

    Private Sub Run(ByVal verb As String, ByVal mountPoint As String)
        ' The script is found four directories above the test output directory. Only the script
        ' path is quoted, so verb and mountPoint must not contain spaces. WaitForExit makes each
        ' mount or unmount finish before the next call.
        Dim script As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../stubs/drive.sh")
        Process.Start("bash", """" & script & """ " & verb & " " & mountPoint).WaitForExit()
    End Sub
End Class

' Drives the real Form1 as the program shows it, on the stand-in drive only.
Public Class Form1Tests
    Implements IClassFixture(Of StandInDrive), IDisposable
    ''' <summary>
    ''' xUnit shares one StandInDrive across all tests in this class but builds this class anew for
    ''' each test. So every test gets a fresh Form1, and its rfhs_temp is removed in Dispose.
    ''' </summary>
    Private ReadOnly drive As String
    Private ReadOnly temp As String
    Private ReadOnly form As New rfhs.Form1

    Public Sub New(ByVal d As StandInDrive)
        drive = d.Dir
        temp = Path.Combine(drive, "rfhs_temp")
        form.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Dispose()
        If Directory.Exists(temp) Then Directory.Delete(temp, True)
    End Sub

    ''' <summary>
    ''' Controls are looked up by name among the form's top-level controls only, and CType throws if
    ''' the found control is of another type.
    ''' </summary>
    Private Function Ctl(Of T As Control)(ByVal name As String) As T
        Return CType(form.Controls(name), T)
    End Function

    Private Function Free() As Long
        Return New DriveInfo(drive).TotalFreeSpace
    End Function

    ''' <summary>
    ''' The drive must appear in lwbox exactly as Dir spells it, or IndexOf would return -1.
    ''' </summary>
    Private Sub Pick()
        Dim box As ComboBox = Ctl(Of ComboBox)("lwbox")
        Assert.Contains(drive, box.Items.Cast(Of String))
        box.SelectedIndex = box.Items.IndexOf(drive)
    End Sub

    ''' <summary>
    ''' The asserts that follow Start read the results as soon as PerformClick returns.
    ''' </summary>
    Private Sub Start(ByVal delete As Boolean)
        Ctl(Of CheckBox)("cb_del").Checked = delete
        Ctl(Of Button)("Button1").PerformClick()
    End Sub

    ''' <summary>
    ''' The form counts as idle when Button1 is enabled again and OK reads "close".
    ''' </summary>
    Private Sub AssertIdle()
        Assert.True(Ctl(Of Button)("Button1").Enabled)
        Assert.Equal("close", Ctl(Of Button)("OK").Text)
    End Sub

    <Fact>
    Public Sub StartOpensTheWindowAndStaysUp()
        ' The built rfhs.exe runs under mono. Still running after 5000 ms counts as a pass, and
        ' Kill leaves no process behind.
        Using p As Process = Process.Start("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "rfhs.exe") & """")
            Dim staysUp As Boolean = Not p.WaitForExit(5000)
            If staysUp Then p.Kill()
            Assert.True(staysUp)
        End Using
    End Sub

    <Fact>
    Public Sub PickingTheStandInShowsItsLabelAndFreeSpace()
        Assert.Equal("", Ctl(Of Label)("Label4").Text)
        Pick()
        Assert.Matches("^" & drive & " \d+ GB free$", Ctl(Of Label)("Label4").Text)
    End Sub

    <Fact>
    Public Sub StartFillsTheDriveUnderRfhsTempAndDeletesItWhenTicked()
        Dim empty As Long = Free()
        Pick()
        Start(True)
        Assert.False(Directory.Exists(temp))
        Assert.Equal(empty, Free())
        AssertIdle()

        Start(False)
        ' Files are ordered by their numeric extension, so ".10" comes after ".9". Substring(1)
        ' drops the dot, and CInt throws on a non-numeric extension.
        Dim sizes As Long() = Directory.GetFiles(temp).OrderBy(Function(f) CInt(Path.GetExtension(f).Substring(1))).Select(Function(f) New FileInfo(f).Length).ToArray()
        Assert.All(sizes.Take(sizes.Length - 1), Sub(n) Assert.Equal(100500201L, n))
        Assert.InRange(sizes.Last(), 1L, 100500201L)
        ' Zero free bytes shows the run wrote until the drive was full.
        Assert.Equal(0L, Free())
        AssertIdle()
    End Sub

    <Fact>
    Public Sub StartOnADriveThatRefusesWritesEndsTheRun()
        ' More than 2 GB free, and made read-only after an earlier run left rfhs_temp on it.
        Directory.CreateDirectory(temp)
        Process.Start("mount", "-o remount,ro,size=3g " & drive).WaitForExit()
        Try
            Pick()
            Start(False)
            AssertIdle()
        Finally
            ' Finally restores the drive to writable at 300m even when an assert fails, so later
            ' tests are not left on a read-only drive.
            Process.Start("mount", "-o remount,rw,size=300m " & drive).WaitForExit()
        End Try
    End Sub

    <Fact>
    Public Sub StartWithNoDrivePickedWritesNothing()
        Dim empty As Long = Free()
        ' Pick is not called, so lwbox has no selection.
        Start(False)
        Assert.Equal(empty, Free())
        AssertIdle()
    End Sub

    <Fact>
    Public Sub StopEndsTheRunEarlyAndANextStartRunsToItsEnd()
        Dim blocks As Label = Ctl(Of Label)("Label1")
        ' The handler clicks OK from inside the run, at the moment Label1 shows the first block
        ' written.
        Dim pressStop As EventHandler = Sub(s, e) If blocks.Text = "written block 1" Then Ctl(Of Button)("OK").PerformClick()
        Pick()
        AddHandler blocks.TextChanged, pressStop
        Start(False)
        ' The handler is removed here so the second Start runs without being stopped.
        RemoveHandler blocks.TextChanged, pressStop
        Assert.True(Free() > 0)
        AssertIdle()

        Start(False)
        Assert.Equal(0L, Free())
    End Sub

    <Fact>
    Public Sub CloseEndsTheProgram()
        Ctl(Of Button)("OK").PerformClick()
        ' OK, while it reads "close", disposes the form.
        Assert.True(form.IsDisposed)
    End Sub
End Class

''' <summary>
''' Runs frmMain as Main does against Mono's registry store in a temporary folder, where the Lsa key
''' is created as Windows has it. The cases share that store, so they stay in this one class.
''' </summary>
Public Class FrmMainTests
    Implements IDisposable

    Private form As frmMain

    ' Opened anew each time: when frmMain closes its key, Mono drops every open handle to it.
    Private Shared ReadOnly Property lsa As RegistryKey
        Get
            ' Mono reads MONO_REGISTRY_PATH once, at the first registry call.
            Dim store As String = Path.Combine(Path.GetTempPath(), "NoLMHash.Tests." & Process.GetCurrentProcess().Id)
            Environment.SetEnvironmentVariable("MONO_REGISTRY_PATH", store)
            Return Registry.LocalMachine.CreateSubKey("SYSTEM\CurrentControlSet\Control\Lsa")
        End Get
    End Property

    Private Sub Start(value As Object)
        If value Is Nothing Then lsa.DeleteValue("NoLMHash", False) Else lsa.SetValue("NoLMHash", value)
        form = New frmMain()
        form.Show()
    End Sub

    Private ReadOnly Property CheckBox As CheckBox
        Get
            Return CType(form.Controls("CheckBox1"), CheckBox)
        End Get
    End Property

    Private ReadOnly Property Status As String
        Get
            Return CType(form.Controls("StatusBar1"), StatusBar).Panels(0).Text
        End Get
    End Property

    <Fact>
    Public Sub StartWithValueMissingShowsEnabled()
        Start(Nothing)
        Assert.False(CheckBox.Checked)
        Assert.Equal("Program started. LM Hash Enabled.", Status)
        Assert.Null(lsa.GetValue("NoLMHash"))
    End Sub

    <Fact>
    Public Sub StartWithOneShowsDisabledAndKeepsValue()
        Start(1)
        Assert.True(CheckBox.Checked)
        Assert.Equal("Program started. LM Hash Disabled.", Status)
        Assert.Equal(1, lsa.GetValue("NoLMHash"))
    End Sub

    <Fact>
    Public Sub StartWithZeroShowsEnabled()
        Start(0)
        Assert.False(CheckBox.Checked)
        Assert.Equal("Program started. LM Hash Enabled.", Status)
        Assert.Equal(0, lsa.GetValue("NoLMHash"))
    End Sub

    <Fact>
    Public Sub TickWritesOne()
        Start(Nothing)
        CheckBox.Checked = True
        Assert.Equal(1, lsa.GetValue("NoLMHash"))
        Assert.Equal(RegistryValueKind.DWord, lsa.GetValueKind("NoLMHash"))
        Assert.Equal("LMHash Disabled.", Status)
    End Sub

    ' The tests run as root, whom no file right refuses, so this case ticks as the user nobody.
    Private Declare Function seteuid Lib "libc" (ByVal euid As Integer) As Integer

    <Fact>
    Public Sub TickWithoutRightsShowsErrorAndUndoesTick()
        Start(Nothing)
        Assert.Equal(0, seteuid(65534))
        Try
            CheckBox.Checked = True
        Finally
            seteuid(0)
        End Try
        Assert.False(CheckBox.Checked)
        Assert.Equal("Administrator rights are needed to change this setting.", Status)
    End Sub

    <Fact>
    Public Sub UntickDeletesValue()
        Start(1)
        CheckBox.Checked = False
        Assert.Null(lsa.GetValue("NoLMHash"))
        Assert.Equal("LMHash Enabled.", Status)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If form IsNot Nothing Then form.Dispose()
    End Sub
End Class

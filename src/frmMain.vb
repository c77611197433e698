''' <summary>
''' Reads the NoLMHash value under the LSA registry key at startup and sets the checkbox and status
''' text to match. After that, it writes or removes that value whenever the user toggles the
''' checkbox. A flag set at the end of loading stops the initial checkbox assignment from causing a
''' registry write. The same flag is cleared briefly while a failed write flips the checkbox back. A
''' label click opens a help page through the shell.
''' </summary>
Public Class frmMain

    <STAThread()> _
    Public Shared Sub Main()
        Application.Run(New frmMain())
    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Stays False until Load has read the registry, so CheckedChanged ignores the checkbox being
    ''' set by code rather than by the user.
    ''' </summary>
    Private blnLoaded As Boolean = False

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.txtInfo.Text = "Instead of storing your user account password in clear-text, Windows generates and stores user account passwords by using two different password representations, generally known as hashes. When you set or change the password for a user account to a password that contains fewer than 15 characters, Windows generates both a LAN Manager hash (LM hash) and a Windows NT hash (NT hash) of the password. These hashes are stored in the local Security Accounts Manager (SAM) database or in Active Directory."

        Me.txtInfo.Text = Me.txtInfo.Text + "The LM hash is relatively weak compared to the NT hash, and it is therefore prone to fast brute force attack. Therefore, you may want to prevent Windows from storing an LM hash of your password. This application performs the necessary registry change so that Windows only stores the stronger NT hash of your password."

        Dim objLsaKey As Microsoft.Win32.RegistryKey
        ' Opened read-only, so reading the setting works without administrator rights.
        objLsaKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SYSTEM\CurrentControlSet\Control\Lsa", False)

        Dim strGet As String
        ' If NoLMHash does not exist, GetValue returns Nothing and CStr leaves strGet as Nothing.
        ' The Equals call below then throws NullReferenceException, which the Catch reports as
        ' enabled.
        strGet = CStr(objLsaKey.GetValue("NoLMHash"))
        objLsaKey.Close()

        Try
            ' Only the text "1" counts as disabled: a DWORD of 1 converts to "1", while any other
            ' value, such as 0, leaves the checkbox unchecked.
            If strGet.Equals("1") = True Then
                Me.CheckBox1.Checked = True
                Me.StatusBar1.Panels.Item(0).Text = "Program started. LM Hash Disabled."
            Else
                Me.StatusBar1.Panels.Item(0).Text = "Program started. LM Hash Enabled."
            End If
        Catch ex As System.NullReferenceException
            Me.CheckBox1.Checked = False
            Me.StatusBar1.Panels.Item(0).Text = "Program started. LM Hash Enabled."
        End Try

        blnLoaded = True
    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged

        If blnLoaded = True Then
            Try
                If Me.CheckBox1.Checked = True Then
                    Dim objLsaKey As Microsoft.Win32.RegistryKey
                    ' Opening for writing needs rights to change HKLM, so this is where the
                    ' exceptions caught below arise.
                    objLsaKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SYSTEM\CurrentControlSet\Control\Lsa", True)
                    ' Passing an Integer stores a DWORD of 1, which Load later reads back as "1".
                    objLsaKey.SetValue("NoLMHash", 1)
                    objLsaKey.Close()
                    Me.StatusBar1.Panels.Item(0).Text = "LMHash Disabled."
                Else
                    Dim objLsaKey As Microsoft.Win32.RegistryKey
                    objLsaKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SYSTEM\CurrentControlSet\Control\Lsa", True)
                    ' Removing the value instead of writing 0 matches Load, where a missing value
                    ' means enabled. False avoids an error if the value is already gone.
                    objLsaKey.DeleteValue("NoLMHash", False)
                    objLsaKey.Close()
                    Me.StatusBar1.Panels.Item(0).Text = "LMHash Enabled."
                End If
            Catch ex As Exception When TypeOf ex Is System.Security.SecurityException OrElse TypeOf ex Is UnauthorizedAccessException
                ' Without administrator rights the key cannot be written, so the checkbox goes back to
                ' the state that is still stored.
                blnLoaded = False
                ' Flipping the checkbox raises CheckedChanged again, and with blnLoaded False that
                ' nested call returns without touching the registry.
                Me.CheckBox1.Checked = Not Me.CheckBox1.Checked
                blnLoaded = True
                Me.StatusBar1.Panels.Item(0).Text = "Administrator rights are needed to change this setting."
            End Try
        End If

    End Sub

    Private Sub OpenURL(ByVal pstrURL As String)
        ' Process.Start passes the string to the shell, so a web address opens in the default
        ' browser.
        System.Diagnostics.Process.Start(pstrURL) 'launch the website.

    End Sub

    Private Sub lblWebsite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblWebsite.Click

        Call OpenURL("http://support.microsoft.com/default.aspx?scid=KB;EN-US;q299656&")

    End Sub

End Class

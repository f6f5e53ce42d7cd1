' Runs as a setup helper that reads its action and folders from the command line, centers and
' shows itself, and for the install action copies ShortCut.exe from one folder to another before
' ending the process. The shortcut helpers and the file copy join a folder directly to a fixed
' file name, so every folder passed in must end with a path separator. Install_MDAC reads a
' version from the registry and reports whether it is older than a requested one.
Partial Public Class Form1

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private _MyFile As String
    Public Property MyFile() As String
        Get
            Return _MyFile
        End Get
        Set(ByVal Value As String)
            _MyFile = Value
        End Set
    End Property

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Index 0 is the program path, so indexes 1 to 4 are the four user arguments; with fewer
        ' than four, this throws IndexOutOfRangeException before the form appears.
        Dim sArgs() As String = System.Environment.GetCommandLineArgs()
        Dim sAction As String = sArgs(1).ToLower
        Dim sOp As String = sArgs(2).ToLower
        Dim sArg3 As String = sArgs(3)
        Dim sArg4 As String = sArgs(4)
        Dim sFile As String
        Dim wArea As System.Drawing.Rectangle = System.Windows.Forms.Screen.PrimaryScreen.WorkingArea

        ' Centers on the working area, which excludes the taskbar; for example, a width of 1024
        ' and a form width of 300 give Left 362, and an odd difference is rounded on assignment.
        Me.Top = (wArea.Height - Me.Height) / 2
        Me.Left = (wArea.Width - Me.Width) / 2

        ' Load runs before the form is visible, so Show and DoEvents paint it before the blocking
        ' copy starts.
        Me.Show()
        System.Windows.Forms.Application.DoEvents()

        ' The action was lowercased, so both "I" and "i" install.
        Select Case sAction
            Case "i"
                Me.Label2.Text = "Install New Files ..."
                Do_Install_Files(sArg3, sArg4)
                Me.Label2.Text = "New Files Installed."
            Case "u"
                If sOp.Length > 0 Then
                End If
                sFile = sArgs(2)
        End Select
        End
    End Sub

    Public Function CreateShortCutOnDesktop(ByVal TargetFolder As String, ByVal TargetFile As String, ByVal userID As String, ByVal passWord As String) As Boolean
        Try
            Dim strTargetFolder As String = TargetFolder
            Dim WSHShell As New IWshRuntimeLibrary.WshShellClass()
            Dim WshShortcutMyNewShortCut As IWshRuntimeLibrary.IWshShortcut

            WshShortcutMyNewShortCut = WSHShell.CreateShortcut(strTargetFolder & "MyNewShortcut.lnk")
            With WshShortcutMyNewShortCut
                .TargetPath = TargetFile
                .WindowStyle = 1
                .Description = "Shotcut DEMO"
                .WorkingDirectory = strTargetFolder
                .Save()
            End With
            CreateShortCutOnDesktop = True
        Catch ex As Exception
            ' Failures are shown to the user and reported as False rather than thrown.
            MessageBox.Show("We got an error creating the shortcut" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            CreateShortCutOnDesktop = False
        End Try
    End Function

    Public Function RemoveShortCutOnDesktop(ByVal TargetFolder As String, ByVal TargetFile As String, ByVal userID As String, ByVal passWord As String) As Boolean
        Try
            Dim strTargetFolder As String = TargetFolder
            ' File.Delete does not throw for a missing file, so removing an absent shortcut still
            ' returns True.
            System.IO.File.Delete(strTargetFolder & "MyNewShortcut.lnk")
            RemoveShortCutOnDesktop = True
        Catch ex As Exception
            MessageBox.Show("We got an error removing the shortcut" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            RemoveShortCutOnDesktop = False
        End Try
    End Function

    Private Function Install_MDAC(ByVal sVersion As String) As Boolean
        Dim SnCReg As Microsoft.Win32.RegistryKey
        Dim SnCRegMicro As Microsoft.Win32.RegistryKey
        Dim SnCRegData As Microsoft.Win32.RegistryKey

        Dim sCurrVer As String = ""

        SnCReg = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software")
        ' True means the install is needed; it stays True when any registry key is missing.
        Install_MDAC = True

        If Not SnCReg Is Nothing Then
            SnCRegMicro = SnCReg.OpenSubKey("Microsoft")
            If Not SnCRegMicro Is Nothing Then
                SnCRegData = SnCRegMicro.OpenSubKey("DataAccess")
                If Not SnCRegData Is Nothing Then
                    sCurrVer = SnCRegData.GetValue("FullInstallVer", "0.00")
                    ' This compares the two versions part by part as numbers, so "2.8" is older
                    ' than "2.10". A missing value reads as "0.00".
                    If New Version(sCurrVer) >= New Version(sVersion) Then
                        Install_MDAC = False
                    End If
                    ' Keys are closed innermost first, each only if it was opened.
                    SnCRegData.Close()
                End If
                SnCRegMicro.Close()
            End If
            SnCReg.Close()
        End If

    End Function

    Private Sub Do_Install_Files(ByVal wSrc As String, ByVal wTgt As String)
        ' Passing True overwrites an existing target; for example, "C:\src\" gives
        ' "C:\src\ShortCut.exe".
        System.IO.File.Copy(wSrc & "ShortCut.exe", wTgt & "ShortCut.exe", True)
    End Sub
End Class

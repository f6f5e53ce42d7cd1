''' <summary>
''' Form1 is the program's main MDI parent window, run from Main on an STA thread. On load it
''' captures the command-line text, opens a start form inside itself sized to its client area, and
''' disables its close button. The Edit and Report menus close the active child before opening a
''' recipe or proof form at the same size. The Move menu shows a final dialog and, when it reports a
''' typist, copies a delivery file to drive A: or to C:\Temp. Both the Exit menu and closing the
''' window call exitApp, and failures in the menu actions go to errHandle.
''' </summary>
Public Class Form1

    Private Declare Function FindWindow Lib "user32" Alias "FindWindowA" (ByVal lpClassName As String, ByVal lpWindowName As String) As Integer
    Private Declare Function ShowWindow Lib "user32" (ByVal hWnd As Integer, ByVal nCmdShow As Integer) As Integer
    Private Declare Function SetForegroundWindow Lib "user32" (ByVal hWnd As Integer) As Integer
    Private Const SW_RESTORE As Short = 9

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    <STAThread()> Public Shared Sub Main()
        Application.Run(New Form1)
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Command() returns the argument text that follows the executable name on the command
        ' line, or an empty string when there is none.
        cmdParam = Command()

        Dim frm2 As New frmStart
        frm2.MdiParent = Me
        ' Subtracting 8 from each dimension keeps the child a little smaller than the parent's
        ' client area, so it fits without scroll bars.
        frm2.Width = Me.DisplayRectangle.Width - 8
        frm2.Height = Me.DisplayRectangle.Height - 8
        frm2.Show()

        CloseButton.Disable(Me)


    End Sub

    Private Sub menuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuExit.Click
        exitApp()
    End Sub

    Private Sub Form1_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        exitApp()
    End Sub

    Private Sub menuHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuHelp.Click
        Help.ShowHelp(Me, System.IO.Path.Combine(System.Windows.Forms.Application.StartupPath(), "helpfile.chm"))
    End Sub

    Private Sub menuAbout_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuAbout.Click
        Dim imAbout As New frmAbout
        ' ShowDialog blocks until the About form closes, so the next line runs only after the user
        ' dismisses it.
        imAbout.ShowDialog()
        imAbout = Nothing
    End Sub

    Private Sub menuEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuEdit.Click
        Dim over As System.Windows.Forms.Cursor
        ' The current cursor is saved so the wait cursor can be swapped back once the new child is
        ' shown.
        over = System.Windows.Forms.Cursor.Current
        Try
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            ' The open child, if any, is closed first so only one form fills the frame.
            If Not Me.ActiveMdiChild Is Nothing Then Me.ActiveMdiChild.Close()
            Dim frm2 As New frmRecipe
            frm2.MdiParent = Me
            frm2.Width = Me.DisplayRectangle.Width - 8
            frm2.Height = Me.DisplayRectangle.Height - 8
            frm2.Show()
            System.Windows.Forms.Cursor.Current = over
        Catch
            errHandle()
        End Try
    End Sub

    Private Sub menuReport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuReport.Click
        Dim over As System.Windows.Forms.Cursor
        over = System.Windows.Forms.Cursor.Current
        Try
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            If Not Me.ActiveMdiChild Is Nothing Then Me.ActiveMdiChild.Close()
            Dim frm As New frmProof
            frm.MdiParent = Me
            frm.Width = Me.DisplayRectangle.Width - 8
            frm.Height = Me.DisplayRectangle.Height - 8
            frm.Show()
            System.Windows.Forms.Cursor.Current = over
        Catch
            errHandle()
        End Try
    End Sub

    Private Sub menuMove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuMove.Click

        Dim over As System.Windows.Forms.Cursor
        over = System.Windows.Forms.Cursor.Current
        Try

            Dim typist As Boolean
            Dim frm As New frmFinal
            ' The dialog is modal, so hasTypist is read only after the user has finished with it.
            frm.ShowDialog()
            typist = frm.hasTypist
            frm = Nothing
            If typist = True Then
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                MessageBox.Show("Please insert a blank floppy disk into drive A:")
                ' This relative path is resolved against the process's current working directory,
                ' not necessarily the startup folder.
                If System.IO.File.Exists("deliver.bch") Then
                    Try
                        ' Copy without an overwrite flag throws if A:\deliver.bch already exists
                        ' or the drive cannot be written, which sends control to the fallback.
                        System.IO.File.Copy("deliver.bch", "A:\deliver.bch")
                    Catch
                        ' The fallback passes True, so any earlier copy in C:\Temp is overwritten.
                        System.IO.File.Copy("deliver.bch", "C:\Temp\deliver.bch", True)
                        MessageBox.Show("A file named Deliver.bch has been copied to C:\Temp. Please copy this to a CD and send to Rennovio")

                    End Try

                Else
                    MessageBox.Show("File Not Fund!")
                    Exit Sub
                End If
                System.Windows.Forms.Cursor.Current = over
            End If
        Catch
            errHandle()
        End Try
    End Sub
End Class

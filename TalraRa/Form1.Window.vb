Imports System.Net
Imports System.Threading
Imports System.IO
Imports System.Security.Cryptography.X509Certificates
Imports System.Windows.Forms
Imports System.Array
Imports Microsoft.Win32

Imports System.Media

Imports System.Security.Permissions
Imports System.Security.AccessControl
Imports System.Management

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Stores the cursor's offset from the window's top-left corner in screen coordinates. Example:
    ''' Left 100 and cursor X 130 give mousex 30.
    ''' </summary>
    Private Sub FormMenu_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FormMenu.MouseDown
        drag = True
        mousex = Windows.Forms.Cursor.Position.X - Me.Left
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub
    ''' <summary>
    ''' Keeps the stored offset fixed, so in the example above a cursor at X 200 puts Left at 170.
    ''' Moves happen only between MouseDown and MouseUp.
    ''' </summary>
    Private Sub FormMenu_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FormMenu.MouseMove
        If drag Then
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex
        End If

    End Sub

    ''' <summary>
    ''' Returns True only when a signer certificate can be read from the file. Any exception gives
    ''' False, such as an unsigned, missing or unreadable file. The certificate chain is not checked
    ''' here.
    ''' </summary>
    Private Function checkfile(filep As String)

        Dim cert As New X509Certificate2
        Try
            Dim signCert As X509Certificate = System.Security.Cryptography.X509Certificates.X509Certificate.CreateFromSignedFile(filep)
            cert = New X509Certificate2(signCert)
            checkfile = True

        Catch ex As Exception
            checkfile = False
        End Try
    End Function

    ''' <summary>
    ''' Depth-first walk that appends full file paths to rslts and never clears it, so repeated
    ''' calls accumulate. A folder whose listing fails adds none of its files and is skipped. Its
    ''' siblings and parent still finish because each level catches its own errors.
    ''' </summary>
    Private Sub listfiles(ByVal aDir As String)
        Try
            Dim root As New DirectoryInfo(aDir)
            ' Both listings are read before any path is added, so a failure here leaves rslts
            ' unchanged for this folder.
            Dim rFiles() As FileInfo = root.GetFiles("*.*")
            Dim rDirs() As DirectoryInfo = root.GetDirectories()
            For Each nextF As FileInfo In rFiles
                rslts.Add(nextF.FullName)
            Next

            For Each nextD As DirectoryInfo In rDirs
                listfiles(nextD.FullName)
            Next
        Catch ex As Exception

        End Try
    End Sub
    Private Sub FormMenu_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FormMenu.MouseUp
        drag = False
    End Sub

    Private Sub Form1_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Saved before the reason check so settings persist even when the close is cancelled.
        My.Settings.Save()
        ' Only Windows shutdown and an explicit exit call really close the form. A user close and
        ' every other reason hide it instead, so it can still be shown again.
        If e.CloseReason = CloseReason.UserClosing Then

            e.Cancel = True
            Me.Hide()



        ElseIf e.CloseReason = CloseReason.WindowsShutDown Then
            e.Cancel = False
        ElseIf e.CloseReason = CloseReason.ApplicationExitCall Then
            e.Cancel = False
        Else
            e.Cancel = True
            Me.Hide()

        End If
    End Sub

    Private Sub Form1_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ControlPaint.DrawBorder(e.Graphics, Me.ClientRectangle, Color.FromArgb(20, 20, 20), ButtonBorderStyle.Solid)
    End Sub

End Class

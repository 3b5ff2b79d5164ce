' Lets the user pick either a text or an image watermark for the grade sheet and hands the choice
' back through the shared globals gstrwatermarktext and gstrwatermarkimagepath. Loading clears
' both globals, and the radio buttons switch which inputs are enabled. Browsing copies the chosen
' picture into the App_path folder and stores the file name used there. Enter keeps only the value
' of the selected type and closes, and Cancel clears both, so at most one global is non-empty when
' the form closes.
Imports System.IO
Public Class frmwatermarktext

    ''' <summary>
    ''' When the user closes the window, the form is disposed and the cancel flag is set back to the
    ''' value it arrived with, so the close goes ahead unless it was already cancelled.
    ''' </summary>
    Private Sub frmwatermarktext_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim Cancel As Boolean = e.Cancel
        Dim CloseReason As CloseReason = e.CloseReason
        If CloseReason = CloseReason.UserClosing Then
            Me.Dispose()
            e.Cancel = Cancel
        End If
    End Sub
    Private Sub frmwatermarktext_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Both results start empty, so closing the form without a choice leaves no watermark; text
        ' is the mode enabled at first.
        gstrwatermarktext = ""
        gstrwatermarkimagepath = ""
        txtwimage.Enabled = False
        butbrowsepic.Enabled = False
        txtwtext.Enabled = True
    End Sub

    Private Sub butenter_Click(sender As Object, e As EventArgs) Handles butenter.Click
        ' Only the selected type's value survives: the image branch clears the text and keeps the
        ' image path stored by the last successful browse, and the text branch clears the image
        ' path.
        If rdowimage.Checked = True Then
            If txtwimage.Text = "" Then
                MsgBox("Please select a image to be added as watermark to gradesheet by clicking browse image button", vbInformation, "Select image")
                Exit Sub
            Else
                gstrwatermarktext = ""
            End If
        ElseIf rdowtext.Checked = True Then
            If txtwtext.Text = "" Then
                MsgBox("Please enter watermark text to be displayed on the grade sheet", vbInformation, "Watermark text")
                txtwtext.Focus()
                Exit Sub
            Else
                gstrwatermarktext = txtwtext.Text
                gstrwatermarkimagepath = ""
            End If
        Else
            ' With neither type selected, the form stays open.
            MsgBox("Plese select the watermark type", vbInformation, "Watermark type")
            Exit Sub
        End If
        Me.Close()
    End Sub
    Private Sub butcancel_Click(sender As Object, e As EventArgs) Handles butcancel.Click
        ' Cancel reports no watermark by clearing both results.
        gstrwatermarktext = ""
        gstrwatermarkimagepath = ""
        Me.Close()
    End Sub

    Private Sub butbrowsepic_Click(sender As Object, e As EventArgs) Handles butbrowsepic.Click
        
            Dim dlg As New OpenFileDialog()
            Dim fpath As String = ""
            ' The filter offers bmp, dib, gif, png and jpg/jpeg; the first entry leaves out png
            ' and dib.
            dlg.Filter = "All Pictures|*.bmp;*.jpg;*.jpeg;*.gif;|Bitmaps (*.bmp;*.dib)|*.bmp;*.dib|GIF Images (*.gif)|*.gif|PNG Images (*.png)|*.png|JPEG Images (*.jpg;*.jpeg)|*.jpg;*.jpeg"
            dlg.DefaultExt = ".jpg"
            dlg.InitialDirectory = App_path()
            If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                fpath = dlg.FileName
                txtwimage.Text = dlg.FileName
                ' The box shows the picked file's own name, while the global may end up holding a
                ' timestamped name returned by the copy.
                txtwimage.Text = Path.GetFileName(fpath)
                Dim filename As String = Path.GetFileName(fpath)
                gstrwatermarkimagepath = filename
                ' Any copy error clears both the box and the path, so Enter then asks for an image
                ' again.
                Try
                    gstrwatermarkimagepath = copy_thefiles(fpath, filename)
                Catch ex As Exception
                    MsgBox("The image could not be copied to the program folder: " & ex.Message, vbExclamation, "Select image")
                    txtwimage.Text = ""
                    gstrwatermarkimagepath = ""
                End Try
            Else
                MsgBox("Cancelled")
            End If
        End Sub
        ''' <summary>
        ''' Copies the file at full path strfilename into App_path under the bare name strfilename1
        ''' and returns the name actually used there; exceptions from reading or copying reach the
        ''' caller's Try.
        ''' </summary>
        Private Function copy_thefiles(ByVal strfilename As String, ByVal strfilename1 As String) As String
            Dim stroldfilename As String
            stroldfilename = App_path() & "\" & strfilename1
            ' A different file of the same name in the program folder (an exhibit of the exam, or an
            ' image in use) is kept: the chosen image is copied under a name of its own, and the
            ' name used is returned. The same image already there is not copied again.
            If File.Exists(stroldfilename) AndAlso Not File.ReadAllBytes(strfilename).SequenceEqual(File.ReadAllBytes(stroldfilename)) Then
                ' Example: with a different logo.png already present, the name becomes logo_ plus
                ' fourteen digits of local time, from year down to second, plus .png.
                strfilename1 = Path.GetFileNameWithoutExtension(strfilename1) & "_" & DateTime.Now.ToString("yyyyMMddHHmmss") & Path.GetExtension(strfilename1)
                stroldfilename = App_path() & "\" & strfilename1
            End If
            ' File.Copy throws if the target exists, so the copy runs only when the name is free;
            ' an identical file already there is reused as is.
            If File.Exists(App_path() & "\" & strfilename1) = False Then
                System.IO.File.Copy(strfilename, stroldfilename)
            End If
            Return strfilename1
        End Function

    ''' <summary>
    ''' Image mode disables the text box and enables the image box and the browse button.
    ''' </summary>
    Private Sub rdowimage_Click(sender As Object, e As EventArgs) Handles rdowimage.Click
        If rdowimage.Checked = True Then
            txtwtext.Enabled = False
            txtwimage.Enabled = True
            butbrowsepic.Enabled = True
            txtwimage.Focus()
        ElseIf rdowimage.Checked = True Then
            txtwtext.Enabled = True
            txtwimage.Enabled = False
            butbrowsepic.Enabled = False
            txtwtext.Focus()
        End If

    End Sub

    Private Sub rdowtext_Click(sender As Object, e As EventArgs) Handles rdowtext.Click
        ' A checked text radio enables text entry; the Else branch switches back to image mode.
        If rdowtext.Checked = True Then
            txtwtext.Enabled = True
            txtwimage.Enabled = False
            butbrowsepic.Enabled = False
            txtwtext.Focus()

        Else
            txtwtext.Enabled = False
            txtwimage.Enabled = True
            butbrowsepic.Enabled = True
            txtwimage.Focus()
        End If

    End Sub
End Class

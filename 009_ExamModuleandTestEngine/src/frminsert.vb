' Lets an author choose which kind of question to insert next and opens the editor form for that
' kind. The Select button writes a short type code into the shared gstrqtype and shows the
' matching editor before disposing this form. On load, the value already in gstrqtype disables the
' radio button for that same type, so the author is steered to a different type. Closing this form
' by the user shows Frmauthor instead, so the author always lands on another screen.
Imports System.Windows.Forms

Public Class frminsert
    ''' <summary>
    ''' Each branch pairs one radio button with one code and one form. The code is set before the
    ''' editor is shown, so gstrqtype already holds the new type while that form opens. "S" and "M"
    ''' both open frmmcsa and differ only in the code left in gstrqtype. After the new form is shown
    ''' this one is disposed, so the editor becomes the visible screen.
    ''' </summary>
    Private Sub butselandclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butselandclose.Click
        If (rdomcsa.Checked = True) Then
            gstrqtype = "S"
            Dim objfrm As New frmmcsa
            objfrm.Show()
            Me.Dispose(False)
        ElseIf (rdomcma.Checked = True) Then
            gstrqtype = "M"
            Dim objfrm As New frmmcsa
            objfrm.Show()
            Me.Dispose(False)
        ElseIf (rdodndtype1.Checked = True) Then
            gstrqtype = "DT1"
            Dim objfrm As New frmimagedragndrop
            objfrm.Show()
            Me.Dispose(False)
        ElseIf (rdodndtype2.Checked = True) Then
            gstrqtype = "DT2"
            Dim objfrm As New frmdragndropmatchtype1
            objfrm.Show()
            Me.Dispose(False)
        ElseIf (rdodndtype3.Checked = True) Then
            gstrqtype = "DT3"
            Dim objfrm As New frmdragndropmatchtype2
            objfrm.Show()
            Me.Dispose(False)
        ElseIf (rdotestlet.Checked = True) Then
            gstrqtype = "TL"
            Dim objfrm As New frmtestlet
            objfrm.Show()
            Me.Dispose(False)
        ElseIf (rdohotspot.Checked = True) Then
            gstrqtype = "HS"
            Dim objfrm As New frmhotspot
            objfrm.Show()
            Me.Dispose(False)
        ElseIf (rdofillinblanktype1.Checked = True) Then
            gstrqtype = "FB1"
            Dim objfrm As New Frmfillinblanktypeques
            objfrm.Show()
            Me.Dispose(False)
        ElseIf (rdohtmltype.Checked = True) Then
            gstrqtype = "HT"
            Dim objfrm As New frmmcsahtmleditor
            objfrm.Show()
            Me.Dispose(False)
        ElseIf (rdopdftype.Checked = True) Then
            gstrqtype = "PDF"
            Dim objfrm As New frmpdf
            objfrm.Show()
            Me.Dispose(False)

        Else
            MsgBox("Plese select the question type", MsgBoxStyle.Information, "Select question type")
        End If

    End Sub

    ''' <summary>
    ''' Only a close the user starts (CloseReason.UserClosing) opens Frmauthor. Closes for other
    ''' reasons, such as Windows shutting down, just let the form go without opening another screen.
    ''' </summary>
    Private Sub frminsert_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim blchk As Boolean = e.Cancel
        Dim objclosetype As System.Windows.Forms.CloseReason = e.CloseReason
        If objclosetype = CloseReason.UserClosing Then
            Dim objform As New Frmauthor
            objform.Show()
            Me.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Button states depend on gstrqtype as it stands when the form loads, so any code that sets
    ''' the type must run before this form is created and shown.
    ''' </summary>
    Private Sub frminsert_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        visinvis_radiobut()

    End Sub
    ''' <summary>
    ''' Sends each known type code to the routine that disables its radio button. If gstrqtype
    ''' matches none of these codes (for example when no question has been inserted yet), nothing is
    ''' changed and every button keeps its designer state.
    ''' </summary>
    Private Sub visinvis_radiobut()
        If (gstrqtype = "S") Then
            visinvis_formcsa()
        ElseIf (gstrqtype = "M") Then
            visinvis_formcma()
        ElseIf (gstrqtype = "DT1") Then
            visinvis_forDT1()
        ElseIf (gstrqtype = "DT2") Then
            visinvis_forDT2()
        ElseIf (gstrqtype = "DT3") Then
            visinvis_forDT3()
        ElseIf (gstrqtype = "TL") Then
            visinvis_fortestlet()
        ElseIf (gstrqtype = "HS") Then
            visinvis_forhotspot()
        ElseIf (gstrqtype = "FB1") Then
            visinvis_forfillinblanktype1()
        ElseIf (gstrqtype = "HT") Then
            visinvis_foraudvideo()
        ElseIf (gstrqtype = "PDF") Then
            visinvis_forpf()
        End If
    End Sub
    ''' <summary>
    ''' Used for "PDF": disables only rdopdftype and enables every other type button.
    ''' </summary>
    Private Sub visinvis_forpf()
        rdomcsa.Enabled = True
        rdomcma.Enabled = True
        rdodndtype1.Enabled = True
        rdodndtype2.Enabled = True
        rdodndtype3.Enabled = True
        rdotestlet.Enabled = True
        rdohotspot.Enabled = True
        rdofillinblanktype1.Enabled = True
        rdopdftype.Enabled = False
        rdohtmltype.Enabled = True
    End Sub
    ''' <summary>
    ''' Used for "FB1". Unlike the "S", "M", "HT" and "PDF" routines, this one leaves rdopdftype and
    ''' rdohtmltype untouched, so they keep whatever state the designer gave them. The same holds
    ''' for the DT1, DT2, DT3, testlet and hotspot routines below.
    ''' </summary>
    Private Sub visinvis_forfillinblanktype1()

        rdomcsa.Enabled = True
        rdomcma.Enabled = True
        rdodndtype1.Enabled = True
        rdodndtype2.Enabled = True
        rdodndtype3.Enabled = True
        rdotestlet.Enabled = True
        rdohotspot.Enabled = True
        rdofillinblanktype1.Enabled = False
    End Sub
    Private Sub visinvis_formcsa()
        rdomcsa.Enabled = False
        rdomcma.Enabled = True
        rdodndtype1.Enabled = True
        rdodndtype2.Enabled = True
        rdodndtype3.Enabled = True
        rdotestlet.Enabled = True
        rdohotspot.Enabled = True
        rdopdftype.Enabled = True
        rdohtmltype.Enabled = True
        rdofillinblanktype1.Enabled = True
    End Sub
    ''' <summary>
    ''' Despite its name this routine handles the "HT" code. For example, gstrqtype = "HT" leads
    ''' here and disables rdohtmltype while every other button is enabled.
    ''' </summary>
    Private Sub visinvis_foraudvideo()
        rdomcsa.Enabled = True
        rdomcma.Enabled = True
        rdodndtype1.Enabled = True
        rdodndtype2.Enabled = True
        rdodndtype3.Enabled = True
        rdotestlet.Enabled = True
        rdohotspot.Enabled = True
        rdofillinblanktype1.Enabled = True
        rdopdftype.Enabled = True
        rdohtmltype.Enabled = False
    End Sub
    Private Sub visinvis_formcma()
        rdomcsa.Enabled = True
        rdomcma.Enabled = False
        rdodndtype1.Enabled = True
        rdodndtype2.Enabled = True
        rdodndtype3.Enabled = True
        rdotestlet.Enabled = True
        rdohotspot.Enabled = True
        rdofillinblanktype1.Enabled = True
        rdopdftype.Enabled = True
        rdohtmltype.Enabled = True
    End Sub


    ''' <summary>
    ''' Used for "DT1", the image drag-and-drop type, which opens frmimagedragndrop. Only
    ''' rdodndtype1 is disabled.
    ''' </summary>
    Private Sub visinvis_forDT1()
        rdomcsa.Enabled = True
        rdomcma.Enabled = True
        rdodndtype1.Enabled = False
        rdodndtype2.Enabled = True
        rdodndtype3.Enabled = True
        rdotestlet.Enabled = True
        rdohotspot.Enabled = True
        rdofillinblanktype1.Enabled = True
    End Sub
    Private Sub visinvis_forDT2()
        rdomcsa.Enabled = True
        rdomcma.Enabled = True
        rdodndtype1.Enabled = True
        rdodndtype2.Enabled = False
        rdodndtype3.Enabled = True
        rdotestlet.Enabled = True
        rdohotspot.Enabled = True
        rdofillinblanktype1.Enabled = True
    End Sub
    Private Sub visinvis_forDT3()
        rdomcsa.Enabled = True
        rdomcma.Enabled = True
        rdodndtype1.Enabled = True
        rdodndtype2.Enabled = True
        rdodndtype3.Enabled = False
        rdotestlet.Enabled = True
        rdohotspot.Enabled = True
        rdofillinblanktype1.Enabled = True
    End Sub
    Private Sub visinvis_fortestlet()
        rdomcsa.Enabled = True
        rdomcma.Enabled = True
        rdodndtype1.Enabled = True
        rdodndtype2.Enabled = True
        rdodndtype3.Enabled = True
        rdotestlet.Enabled = False
        rdohotspot.Enabled = True
        rdofillinblanktype1.Enabled = True
    End Sub

    Private Sub visinvis_forhotspot()
        rdomcsa.Enabled = True
        rdomcma.Enabled = True
        rdodndtype1.Enabled = True
        rdodndtype2.Enabled = True
        rdodndtype3.Enabled = True
        rdotestlet.Enabled = True
        rdohotspot.Enabled = False
        rdofillinblanktype1.Enabled = True
    End Sub


    ''' <summary>
    ''' Goes through the FormClosing handler above, so cancelling also leads back to Frmauthor when
    ''' that handler sees a user close.
    ''' </summary>
    Private Sub butcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butcancel.Click

        Me.Close()
    End Sub

   
End Class

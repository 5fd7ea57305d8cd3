' Host example: plays PowerPoint's part for the add-in and no more. Not Office code.
' Opens one presentation with a blank slide, starts the add-in as the VSTO host does and shows HostForm.
Imports PowerPoint = Microsoft.Office.Interop.PowerPoint

Module Program

    <STAThread>
    Sub Main()
        System.Windows.Forms.Application.EnableVisualStyles()

        Dim app As New PowerPoint.Application()
        app.Presentations.Add().Slides.Add(1, PowerPoint.PpSlideLayout.ppLayoutBlank)

        Dim addIn As New PowerPointAddinRenroRen.ThisAddIn()
        addIn.Initialize(app)
        addIn.RaiseStartup()

        AddHandler System.Windows.Forms.Application.Idle, AddressOf ReleaseMessageBoxOwners
        System.Windows.Forms.Application.Run(New HostForm(app, addIn))

        addIn.RaiseShutdown()
    End Sub

    ''' <summary>
    ''' Mono 6.8 gives a message box the active dialog as owner and never disposes it; its finalizer
    ''' later lays out that dialog off the UI thread, which ends the program. So each message box is
    ''' let go of its owner on the UI thread once it closes.
    ''' </summary>
    Public Sub ReleaseMessageBoxOwners(sender As Object, e As EventArgs)
        For Each frm As System.Windows.Forms.Form In System.Windows.Forms.Application.OpenForms
            If frm.GetType().Name = "MessageBoxForm" Then
                RemoveHandler frm.FormClosed, AddressOf ReleaseOwner
                AddHandler frm.FormClosed, AddressOf ReleaseOwner
            End If
        Next
    End Sub

    Private Sub ReleaseOwner(sender As Object, e As EventArgs)
        DirectCast(sender, System.Windows.Forms.Form).Owner = Nothing
    End Sub

End Module

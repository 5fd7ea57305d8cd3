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

        System.Windows.Forms.Application.Run(New HostForm(app, addIn))

        addIn.RaiseShutdown()
    End Sub

End Module

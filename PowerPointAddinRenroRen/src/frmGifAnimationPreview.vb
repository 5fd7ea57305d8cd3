''' <summary>
''' Preview form whose Load handler shows the image set through imgGif, so assign imgGif before
''' showing the form.
''' </summary>
Public Class frmGifAnimationPreview

    Private m_imgGif As Image

    Public WriteOnly Property imgGif() As Image
        Set(value As Image)
            m_imgGif = value
        End Set
    End Property


    Private Sub frmGifAnimationPreview_Load(sender As Object, e As EventArgs) Handles Me.Load
        pbxPreview.Image = m_imgGif
    End Sub

End Class

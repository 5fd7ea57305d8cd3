''' <summary>
''' アドイン共通の画面ヘルパー.
''' </summary>
Public Class cAddinUtility

    ''' <summary>
    ''' フォームを中央に配置します: over its owner form when it has one, otherwise over the working
    ''' area of the screen it is on. Call it from Load.
    ''' </summary>
    Public Shared Sub LocateCenter(ByVal frm As Form)
        Dim rectBase As Rectangle
        If frm.Owner IsNot Nothing Then
            rectBase = frm.Owner.Bounds
        Else
            rectBase = Screen.FromControl(frm).WorkingArea
        End If
        frm.Location = New Point(rectBase.Left + (rectBase.Width - frm.Width) \ 2, rectBase.Top + (rectBase.Height - frm.Height) \ 2)
    End Sub

End Class

' The Select Backup button: shows UpImage, OverImage while the mouse is over it and DownImage while it is pressed.
Public Class AreonButton
    Inherits Button

    Private up As Image

    Public Property UpImage As Image
        Get
            Return up
        End Get
        Set(value As Image)
            up = value
            BackgroundImage = value
        End Set
    End Property

    Public Property OverImage As Image
    Public Property DownImage As Image

    Protected Overrides Sub OnMouseEnter(e As EventArgs)
        BackgroundImage = OverImage
        MyBase.OnMouseEnter(e)
    End Sub

    Protected Overrides Sub OnMouseLeave(e As EventArgs)
        BackgroundImage = UpImage
        MyBase.OnMouseLeave(e)
    End Sub

    Protected Overrides Sub OnMouseDown(mevent As MouseEventArgs)
        BackgroundImage = DownImage
        MyBase.OnMouseDown(mevent)
    End Sub

    Protected Overrides Sub OnMouseUp(mevent As MouseEventArgs)
        BackgroundImage = OverImage
        MyBase.OnMouseUp(mevent)
    End Sub
End Class

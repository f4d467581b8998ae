''' <summary>
''' PictureBox with a tick count, linked to its chain neighbours.
''' </summary>
Public Class ChainedPictureBox
    Inherits PictureBox
    Public Ticks As Long
    Public Previous As ChainedPictureBox
    Public [Next] As ChainedPictureBox
End Class

Imports ComponentFactory.Krypton.Toolkit

' Start-up windows shown by ContractForm.RunStartupSplash while the database state loads.
Public Class splash
    Inherits System.Windows.Forms.Form
    Friend WithEvents Version As New KryptonLabel
    Friend WithEvents Copyright As New KryptonLabel

    ''' <summary>
    ''' The window has no border and sits centred at 420 by 160 pixels. Both labels start without
    ''' text, so a caller must set their Text before it shows anything.
    ''' </summary>
    Public Sub New()
        FormBorderStyle = FormBorderStyle.None
        StartPosition = FormStartPosition.CenterScreen
        Size = New Size(420, 160)
        Version.Location = New Point(20, 60)
        Copyright.Location = New Point(20, 100)
        Controls.AddRange(New Control() {Version, Copyright})
    End Sub
End Class

Public Class splash2
    Inherits System.Windows.Forms.Form
    Friend WithEvents Versionslabel As New KryptonLabel

    ''' <summary>
    ''' This builds the same borderless, centred 420 by 160 window as splash, with its single label
    ''' where splash shows Version.
    ''' </summary>
    Public Sub New()
        FormBorderStyle = FormBorderStyle.None
        StartPosition = FormStartPosition.CenterScreen
        Size = New Size(420, 160)
        Versionslabel.Location = New Point(20, 60)
        Controls.Add(Versionslabel)
    End Sub
End Class

' The constructor only calls InitializeComponent, so all setup happens there.
Imports GarviLin.Client

Public Class TruongHienThi
    'Ham dung
    Public Sub New()
        InitializeComponent()
    End Sub

End Class

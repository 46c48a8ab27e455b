' Stand-in for the maker's client GarviLin.Client.EvreNiaClient. Reports only creates one, so the
' constructor is its only member; it does nothing here.
Namespace Global.GarviLin.Client
    Public Class EvreNiaClient
        Public Sub New()
        End Sub
    End Class
End Namespace

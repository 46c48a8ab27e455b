''' <summary>
''' The progress window of the Excel exports: one bar for the outer loop, one for the inner.
''' </summary>
Public Class frmTrangThai
    Public Property Master_Max() As Integer
        Get
            Return prgMaster.Maximum
        End Get
        Set(ByVal value As Integer)
            prgMaster.Maximum = value
        End Set
    End Property

    Public Property Slave_Max() As Integer
        Get
            Return prgSlave.Maximum
        End Get
        Set(ByVal value As Integer)
            prgSlave.Maximum = value
        End Set
    End Property

    ''' <summary>
    ''' Opens the window on the first call, then shows how far both loops have come; master and
    ''' slave count from 0.
    ''' </summary>
    Public Overloads Sub Show(ByVal master As Integer, ByVal slave As Integer, ByVal caption As String)
        If Not Visible Then MyBase.Show()
        lblTrangThai.Text = caption
        prgMaster.Value = Math.Min(master + 1, prgMaster.Maximum)
        prgSlave.Value = Math.Min(slave + 1, prgSlave.Maximum)
        Application.DoEvents()
    End Sub
End Class

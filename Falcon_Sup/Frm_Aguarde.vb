''' <summary>
''' A small window that shows a message while a long read runs: Show(owner), then Close().
''' </summary>
Public Class Frm_Aguarde
    Inherits Form

    Public Sub New(pMensagem As String)
        Dim lbl_Mensagem As New Label With {.Text = pMensagem, .Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter}

        Me.Controls.Add(lbl_Mensagem)
        Me.ClientSize = New Size(320, 60)
        Me.FormBorderStyle = FormBorderStyle.FixedSingle
        Me.ControlBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Text = Clas_Main.Default_MessageBox_System
    End Sub

    Protected Overrides Sub OnVisibleChanged(e As EventArgs)
        MyBase.OnVisibleChanged(e)
        ' The read that follows keeps the message loop busy, so the message is drawn now.
        Me.Refresh()
    End Sub
End Class

Public Class frmXinXi
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub btGuanBi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btGuanBi.Click
        Me.Close()
    End Sub
End Class

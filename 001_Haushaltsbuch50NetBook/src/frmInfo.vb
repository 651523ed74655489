''' <summary>
''' An information dialog whose link label, when clicked, opens a fixed web address through
''' Process.Start.
''' </summary>
Public Class frmInfo

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Process.Start("http://www.beispielautor.example")
    End Sub
End Class

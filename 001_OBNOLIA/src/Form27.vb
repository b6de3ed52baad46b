' Friend dialog whose second button closes it, while the first button's click handler is empty.
Imports System.Security
Imports System

Friend Class Form27

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class

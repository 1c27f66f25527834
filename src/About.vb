''' <summary>
''' Shows the program's name and the assembly's version number as its about text.
''' </summary>
Public Class About

    Private Sub About_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InfoLabel.Text = "BitMapConvert for MBE" & vbCrLf & "Version " & My.Application.Info.Version.ToString
    End Sub

End Class

Public Class Video

    ''' <summary>
    ''' Address of the video; LadeVideo sets it before ShowDialog.
    ''' </summary>
    Public sVideo As String

    ''' <summary>
    ''' Media1 plays on its own once it has a Source, and stops when the window closes.
    ''' </summary>
    Private Sub Video_Loaded(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles Me.Loaded
        Media1.Source = New System.Uri(sVideo)
    End Sub
End Class

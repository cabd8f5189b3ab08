''' <summary>
''' The window shown while the program starts. MDI_Parent reads the Version label on any instance,
''' also one never shown, so the text is set when the form is created.
''' </summary>
Public NotInheritable Class SplashScreen

    Public Sub New()
        InitializeComponent()
        With My.Application.Info.Version
            Version.Text = System.String.Format(Version.Text, .Major, .Minor, .Build)
        End With
    End Sub

End Class

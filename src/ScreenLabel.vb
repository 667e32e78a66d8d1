''' <summary>
''' One monitor on the screens panel. Index is the monitor's position in Screen.AllScreens and in
''' the panel; the selected monitor stands out in another colour.
''' </summary>
Public Class ScreenLabel
    Inherits Label

    Public Property ScreenName As String
    Public Property Index As Integer

    Private selected_ As Boolean
    Public Property Selected As Boolean
        Get
            Return selected_
        End Get
        Set(ByVal value As Boolean)
            selected_ = value
            BackColor = If(value, Color.SteelBlue, Color.LightSteelBlue)
            ForeColor = If(value, Color.White, Color.Black)
        End Set
    End Property

    Public Sub New()
        BorderStyle = BorderStyle.FixedSingle
        Selected = False
    End Sub
End Class

''' <summary>
''' Represents an image resource on the local file system or from the internet.
''' </summary>
Public Class ImageResource
    Implements IEquatable(Of ImageResource)

    Private path_ As String
    Public ReadOnly Property Path As String
        Get
            Return path_
        End Get
    End Property

    Private type_ As String
    Public ReadOnly Property Type As String
        Get
            Return type_
        End Get
    End Property

    ''' <summary>
    ''' The path is kept exactly as given, with no normalization, so equality depends on its exact
    ''' text.
    ''' </summary>
    Public Sub New(ByVal path As String)
        path_ = path
    End Sub

    ''' <summary>
    ''' Only Path is compared and Type plays no part, so the same location always means equal
    ''' resources.
    ''' </summary>
    Public Function Equals(ByVal other As ImageResource) As Boolean Implements System.IEquatable(Of ImageResource).Equals
        If other.Path = Me.Path Then Return True
        Return False
    End Function
End Class

''' <summary>
''' Pairs a display name with an integer ID: ToString returns only the name, so a list control shows
''' the name while ItemData carries the ID. The parameterless constructor starts with an empty name
''' and ID 0.
''' </summary>
Public Class myList

    Private sName As String
    Private iID As Integer

    Public Sub New()
        sName = ""
        iID = 0
    End Sub

    Public Sub New(ByVal Name As String, ByVal ID As Integer)
        sName = Name
        iID = ID
    End Sub

    Public Property Name() As String
        Get
            Return sName
        End Get
        Set(ByVal Value As String)
            sName = Value
        End Set
    End Property

    Public Property ItemData() As Integer
        Get
            Return iID
        End Get
        Set(ByVal Value As Integer)
            iID = Value
        End Set
    End Property

    Public Overrides Function ToString() As String
        Return sName
    End Function
End Class

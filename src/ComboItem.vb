''' <summary>
''' Holds one item for a list or combo box: an id, the translated text shown to the user, and an
''' optional extra value. ToString returns Translation, so controls that display items by calling
''' ToString show the translated text.
''' </summary>
Public Class ComboItem

    Private _id As String = String.Empty
    Private _translation As String = String.Empty
    ' ---------------------------------------------------------------------------------------------------------------------------
    Private _value As String = String.Empty
    ' ---------------------------------------------------------------------------------------------------------------------------

    Public Sub New()
    End Sub
    ''' <summary>
    ''' An omitted value becomes an empty string, the same as the field's default.
    ''' </summary>
    Public Sub New(id As String, translation As String, Optional value As String = "")
        Me.id = id
        Me.Translation = translation
        Me.Value = value
    End Sub
    Public Property id As String
        Get
            Return _id
        End Get
        Set(value As String)
            _id = value
        End Set
    End Property
    Public Property Translation As String
        Get
            Return _translation
        End Get
        Set(ByVal value As String)
            _translation = value
        End Set
    End Property
    Public Overrides Function ToString() As String
        Return Translation
    End Function
    Public Property Value As String
        Get
            Return _value
        End Get
        Set(ByVal value As String)
            _value = value
        End Set
    End Property
End Class

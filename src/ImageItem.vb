''' <summary>
''' Immutable record pairing a family name with its bitmap and a load flag, all fixed once by the
''' constructor and only read afterwards.
''' </summary>
Public Class ImageItem
    Private ReadOnly _FamilyName As String
    Private ReadOnly _bmp As Bitmap
    Private ReadOnly _IsLoad As Boolean

    ReadOnly Property IsLoad() As Boolean
        Get
            Return _IsLoad
        End Get

    End Property

    ReadOnly Property FamilyName() As String
        Get
            Return _FamilyName
        End Get

    End Property

    ReadOnly Property bmp() As Bitmap
        Get
            Return _bmp
        End Get

    End Property

    ''' <summary>
    ''' No argument is checked, so Nothing values pass straight through to the getters.
    ''' </summary>
    Public Sub New(name As String, image As Bitmap, loadItem As Boolean)
        _FamilyName = name
        _bmp = image
        _IsLoad = loadItem
    End Sub

End Class

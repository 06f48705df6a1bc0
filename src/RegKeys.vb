Imports Microsoft.Win32
Public Class RegKeys

    ' Read and Write Keys
    Private Const userRoot As String = "HKEY_CURRENT_USER"
    ''' <summary>
    ''' Registry.GetValue and Registry.SetValue take full key names, so each name is prefixed with
    ''' the root. SetValue creates a missing key. GetValue returns Nothing when the key itself does
    ''' not exist, and Visual Basic's = "" treats Nothing as equal to the empty string.
    ''' </summary>
    Private Const subkey As String = "GaldeNo"
    Private Const subkeyfl As String = "GaldeNo\Favorite\Live"
    Private Const subkeyfv As String = "GaldeNo\Favorite\Vod"
    Private Const keyName As String = userRoot & "\" & subkey
    Private Const keyNamefl As String = userRoot & "\" & subkeyfl
    Private Const keyNamefv As String = userRoot & "\" & subkeyfv

    ''' <summary>
    ''' Holds the MAC address cached by getMacAddress in CoreFunctions, which reads it again on
    ''' later runs instead of querying the network interfaces.
    ''' </summary>
    Public Property Mac As String
        Get
            Return Registry.GetValue(keyName, "MAC", "")
        End Get
        Set(value As String)
            Registry.SetValue(keyName, "MAC", value)
        End Set
    End Property


    Public Property PINCode As String
        Get
            Return Registry.GetValue(keyName, "Pin", "")
        End Get
        Set(value As String)
            Registry.SetValue(keyName, "Pin", value)
        End Set
    End Property

    Public Property Lang As String
        Get
            Return Registry.GetValue(keyName, "Language", "")
        End Get
        Set(value As String)
            Registry.SetValue(keyName, "Language", value)
        End Set
    End Property

    Public Property BGImage As String
        Get
            Return Registry.GetValue(keyName, "BackGroundImage", "")
        End Get
        Set(value As String)
            Registry.SetValue(keyName, "BackGroundImage", value)
        End Set
    End Property


    ''' <summary>
    ''' As the Default property, an instance indexed by ID reads or writes a live favorite. The
    ''' value equals ID after FavoriteLiveAdd and is "" after FavoriteLiveDel.
    ''' </summary>
    Default Public Property FavoriteLive(ByVal ID As String) As String
        Get
            Return Registry.GetValue(keyNamefl, ID, "")
        End Get
        Set(ByVal value As String)
            Registry.SetValue(keyNamefl, ID, value)
        End Set
    End Property

    Public Property FavoriteVOD(ByVal ID As String) As String
        Get
            Return Registry.GetValue(keyNamefv, ID, "")
        End Get
        Set(ByVal value As String)
            Registry.SetValue(keyNamefv, ID, value)
        End Set
    End Property

    ''' <summary>
    ''' The ID is stored as both the value name and the value, so the non-empty test in InFavorite
    ''' succeeds. The Del methods write "" and leave the value name in place.
    ''' </summary>
    Public Sub FavoriteLiveAdd(ByVal ID As String)
        Registry.SetValue(keyNamefl, ID, ID)
    End Sub
    Public Sub FavoriteVODAdd(ByVal ID As String)
        Registry.SetValue(keyNamefv, ID, ID)
    End Sub
    Public Sub FavoriteLiveDel(ByVal ID As String)
        Registry.SetValue(keyNamefl, ID, "")
    End Sub
    Public Sub FavoriteVODDel(ByVal ID As String)
        Registry.SetValue(keyNamefv, ID, "")
    End Sub

End Class

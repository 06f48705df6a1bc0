''' <summary>
''' Holds the Account, Status and Message of an activation reply. ActivatePIN fills it from the
''' server's JSON with Json.NET, which matches property names. On failure ActivatePIN sets Account
''' and Status to "0" itself, along with an error text.
''' </summary>
Public Class clsHttpResponse
    Private m_Account As String
    Private m_Status As String
    Private m_Message As String
    Public Property Account As String
        Get
            Return m_Account
        End Get
        Set(value As String)
            m_Account = value
        End Set
    End Property
    Public Property Status As String
        Get
            Return m_Status
        End Get
        Set(value As String)
            m_Status = value
        End Set
    End Property
    Public Property Message As String
        Get
            Return m_Message
        End Get
        Set(value As String)
            m_Message = value
        End Set
    End Property
End Class

Public Class class_UserArgs
    Private _angelegt As String
    Private _name As String
    Private _keyart As String
    Private _key As String
    Private _datum As String
    Public Sub New()

    End Sub
    Public Sub New(ByVal angelegtI, ByVal nameI, ByVal keyartI, ByVal keyI, ByVal datumI)
        _angelegt = angelegtI
        _name = nameI
        _keyart = keyartI
        _key = keyI
        _datum = datumI
    End Sub
    Property protokoll() As String
        Get
            Return _angelegt
        End Get
        Set(ByVal Value As String)
            _angelegt = Value
        End Set
    End Property


    Property local() As String
        Get
            Return _name
        End Get
        Set(ByVal Value As String)
            _name = Value
        End Set
    End Property


    Property fremd() As String
        Get
            Return _keyart
        End Get
        Set(ByVal Value As String)
            _keyart = Value
        End Set
    End Property


    Property status() As String
        Get
            Return _key
        End Get
        Set(ByVal Value As String)
            _key = Value
        End Set
    End Property

    Property datum() As String
        Get
            Return _datum
        End Get
        Set(ByVal Value As String)
            _datum = Value
        End Set
    End Property

End Class

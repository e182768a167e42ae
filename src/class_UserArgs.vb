''' <summary>
''' Holds five string values for one connection entry, filled either by the five-argument
''' constructor or by the matching properties. In this document, holeVerbindungen in class_netstat
''' creates one entry per matching netstat line, from the split columns plus a timestamp, and on
''' later polls rewrites only status in place.
''' </summary>
Public Class class_UserArgs
    Private _protokoll As String
    Private _local As String
    Private _fremd As String
    Private _status As String
    Private _datum As String
    Public Sub New()

    End Sub
    ''' <summary>
    ''' The parameters are untyped, so each argument arrives as Object and is converted to String
    ''' when assigned; the parameterless constructor leaves all five fields Nothing.
    ''' </summary>
    Public Sub New(ByVal protokollI, ByVal localI, ByVal fremdI, ByVal statusI, ByVal datumI)
        _protokoll = protokollI
        _local = localI
        _fremd = fremdI
        _status = statusI
        _datum = datumI
    End Sub
    Property protokoll() As String
        Get
            Return _protokoll
        End Get
        Set(ByVal Value As String)
            _protokoll = Value
        End Set
    End Property


    Property local() As String
        Get
            Return _local
        End Get
        Set(ByVal Value As String)
            _local = Value
        End Set
    End Property


    Property fremd() As String
        Get
            Return _fremd
        End Get
        Set(ByVal Value As String)
            _fremd = Value
        End Set
    End Property


    Property status() As String
        Get
            Return _status
        End Get
        Set(ByVal Value As String)
            _status = Value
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

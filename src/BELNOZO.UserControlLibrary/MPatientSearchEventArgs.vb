''' <summary>
''' Event data for one customer, holding the same five values the customer query selects: key, name,
''' SN, sex and birth. Each value is a plain get/set property over its own private field, with no
''' checks. Birth and sex are kept as strings, so the sex label and the date text pass through as
''' given.
''' </summary>
Public Class MPatientSearchEventArgs
    Inherits System.EventArgs

    Private _p_CustomerPK As Integer
    Private _p_Name As String
    Private _p_SN As String
    Private _p_Sex As String
    Private _p_birth As String

    Public Property p_CustomerPK() As Integer
        Get
            Return _p_CustomerPK
        End Get
        Set(ByVal value As Integer)
            _p_CustomerPK = value
        End Set
    End Property
    Public Property p_Name() As String
        Get
            Return _p_Name
        End Get
        Set(ByVal value As String)
            _p_Name = value
        End Set
    End Property

    Public Property p_SN() As String
        Get
            Return _p_SN
        End Get
        Set(ByVal value As String)
            _p_SN = value
        End Set
    End Property

    Public Property p_Sex() As String
        Get
            Return _p_Sex
        End Get
        Set(ByVal value As String)
            _p_Sex = value
        End Set
    End Property

    Public Property p_birth() As String
        Get
            Return _p_birth
        End Get
        Set(ByVal value As String)
            _p_birth = value
        End Set
    End Property

End Class

''' <summary>
''' Describes one database table column as an immutable record. The constructor sets every value
''' once, and the read-only properties only hand them back, so changing a column means building a
''' new instance. An identity setting is a separate nested object and stays absent unless one is
''' passed in.
''' </summary>
Public Class DBTableField
    ''' <summary>
    ''' The only constructor always overwrites these field initializers, so the initial values are
    ''' never seen through the properties.
    ''' </summary>
    Private pFieldName As String = ""
    Public ReadOnly Property FieldName As String
        Get
            Return pFieldName
        End Get
    End Property
    Private pType As FieldType = FieldType.sNone
    Public ReadOnly Property FType As FieldType
        Get
            Return pType
        End Get
    End Property
    Private pFieldLength As Integer = -1
    Public ReadOnly Property FieldLength As Integer
        Get
            Return pFieldLength
        End Get
    End Property
    Private pNULLallowed As Boolean = True
    Public ReadOnly Property NULLallowed As Boolean
        Get
            Return pNULLallowed
        End Get
    End Property
    Private pIsPrimaryKey As Boolean = False
    Public ReadOnly Property IsPrimaryKey As Boolean
        Get
            Return pIsPrimaryKey
        End Get
    End Property
    Private pDefaultValue As Object = Nothing
    Public ReadOnly Property DefaultValue As Object
        Get
            Return pDefaultValue
        End Get
    End Property
    ''' <summary>
    ''' Nothing means the column has no identity setting.
    ''' </summary>
    Private pIdentitiy As IdentityField = Nothing
    Public ReadOnly Property Identity As IdentityField
        Get
            Return pIdentitiy
        End Get
    End Property
    Private pCreateIndex As Boolean = False
    Public ReadOnly Property CreateIndex As Boolean
        Get
            Return pCreateIndex
        End Get
    End Property
    ''' <summary>
    ''' Stored as a Byte. The numeric values are neither contiguous nor in ascending order, so code
    ''' should compare by name rather than rely on ranges of numbers.
    ''' </summary>
    Enum FieldType As Byte
        sNone = 0
        sBit = 1
        sSmallint = 2
        sInt = 3
        sLong = 4
        sBigInt = 5
        sFloat = 8
        sChar = 11
        sVarchar = 12
        sText = 13
        sDate = 21
        sNVarchar = 42
        sNText = 43
        sVarBinary = 91
        sAutoIncrement = 6
        sBitArray = 7
        sMemo = 14
        sBlob = 92
    End Enum
    ''' <summary>
    ''' Holds the seed and step for an identity column, both fixed by the constructor. Start and
    ''' Increment expose them as Object, so a reader gets boxed Integers.
    ''' </summary>
    Public Class IdentityField
        Private pStart As Integer = 1
        Public ReadOnly Property Start As Object
            Get
                Return pStart
            End Get
        End Property
        Private pIncrement As Integer = 1
        Public ReadOnly Property Increment As Object
            Get
                Return pIncrement
            End Get
        End Property
        Public Sub New(ByVal iStart As Integer, ByVal iIncrement As Integer)
            pStart = iStart
            pIncrement = iIncrement
        End Sub
    End Class

    ''' <summary>
    ''' Only DefaultValue, IdentityF and CreateIndexForField may be omitted; if omitted, they give
    ''' Nothing, no identity and no index.
    ''' </summary>
    Public Sub New(ByVal fFieldName As String, ByVal fFtype As FieldType, ByVal fFieldLength As Integer, ByVal fNULLallowed As Boolean, ByVal fIsPrimaryKey As Boolean, Optional ByVal DefaultValue As Object = Nothing, Optional ByVal IdentityF As IdentityField = Nothing, Optional ByVal CreateIndexForField As Boolean = False)
        pFieldName = fFieldName
        pType = fFtype
        pFieldLength = fFieldLength
        pNULLallowed = fNULLallowed
        pIsPrimaryKey = fIsPrimaryKey
        pDefaultValue = DefaultValue
        pIdentitiy = IdentityF
        pCreateIndex = CreateIndexForField

    End Sub

End Class

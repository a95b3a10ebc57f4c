''' <summary>
''' Exception type that CDBConnection throws in place of provider and runtime errors, keeping a tag
''' of the failing method and, for SQL or constraint errors, a numeric code. The overridden Message
''' returns the stored text, prefixed with that code when one is given, and InfoText is free text a
''' catcher can attach later.
''' </summary>
Public Class CDSException
    Inherits Exception
    Private mMessage As String
    Private mNumber As Integer
    Private mBaseSource As String

    Private mInfoText As String

    Public Sub New(ByVal message As String)
        MyBase.New(message)
        mMessage = message
    End Sub

    Public Sub New(ByVal msg As String, ByRef innerEx As Exception, ByRef BaseSource As String)
        MyBase.New(msg, innerEx)
        mMessage = msg
        mBaseSource = BaseSource
    End Sub


    ''' <summary>
    ''' Takes the code from the SqlException, e.g. Number 50 and msg "x" give Message "(50) x".
    ''' </summary>
    Public Sub New(ByVal msg As String, ByRef innerEx As SqlClient.SqlException, ByRef BaseSource As String)
        MyBase.New(msg, innerEx)
        mNumber = innerEx.Number
        mMessage = "(" & mNumber & ") " & msg
        mBaseSource = BaseSource
    End Sub

    ''' <summary>
    ''' Here the code comes from the caller instead of the inner exception.
    ''' </summary>
    Public Sub New(ByVal msg As String, ByRef innerEx As Data.ConstraintException, ByVal iError As Integer, ByRef BaseSource As String)
        MyBase.New(msg, innerEx)
        mNumber = iError
        mMessage = "(" & mNumber & ") " & msg
        mBaseSource = BaseSource
    End Sub

    ''' <summary>
    ''' Returns the stored text, not the base message; Number stays 0 for the first two
    ''' constructors.
    ''' </summary>
    Public Overrides ReadOnly Property Message() As String
        Get
            Return mMessage
        End Get
    End Property


    ReadOnly Property BaseSource() As String
        Get
            Return (mBaseSource)
        End Get
    End Property

    Property InfoText() As String
        Get
            Return (mInfoText)
        End Get
        Set(ByVal Value As String)
            mInfoText = Value
        End Set
    End Property

    ReadOnly Property Number() As Integer
        Get
            Return (mNumber)
        End Get

    End Property
End Class

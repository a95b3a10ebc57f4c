Imports System.Collections.ObjectModel
Namespace SMS
''' <summary>
''' Represents a short message
''' </summary>
Public Class ShortMessage
    ''' <summary>
    ''' Short message index
    ''' </summary>
    Private m_index As String

    ''' <summary>
    ''' Message status (usually UNREAD)
    ''' </summary>
    Private m_status As String
    ''' <summary>
    ''' Sender's phone number
    ''' </summary>
    Private m_sender As String
    ''' <summary>
    ''' Message alphabet (for instance, GSM, usually PDU)
    ''' </summary>
    Private m_alphabet As String
    ''' <summary>
    ''' Date of message dispatch
    ''' </summary>
    Private m_sent As String
    ''' <summary>
    ''' Message Body
    ''' </summary>
    Private m_message As String

    ''' <summary>
    ''' Gets the index of the short message
    ''' </summary>
    Public Property Index() As String
        Get
            ' The index is kept as text with no checking, so numeric order needs parsing by the
            ' caller.
            Return m_index
        End Get
        Set(value As String)
            m_index = value
        End Set
    End Property
    ''' <summary>
    ''' Gets the Message status (usually UNREAD)
    ''' </summary>
    Public Property Status() As String
        Get
            Return m_status
        End Get
        Set(value As String)
            m_status = value
        End Set
    End Property
    ''' <summary>
    ''' Gets the short message senders phone number
    ''' </summary>
    Public Property Sender() As String
        Get
            Return m_sender
        End Get
        Set(value As String)
            m_sender = value
        End Set
    End Property
    ''' <summary>
    ''' Gets the message alphabet
    ''' </summary>
    Public Property Alphabet() As String
        Get
            Return m_alphabet
        End Get
        Set(value As String)
            m_alphabet = value
        End Set
    End Property
    ''' <summary>
    ''' Date of message dispatch
    ''' </summary>
    Public Property Sent() As String
        Get
            ' The date is text, so comparing or sorting follows string order, not time order.
            Return m_sent
        End Get
        Set(value As String)
            m_sent = value
        End Set
    End Property
    ''' <summary>
    ''' Message Body
    ''' </summary>
    Public Property Message() As String
        Get
            Return m_message
        End Get
        Set(value As String)
            m_message = value
        End Set
    End Property
End Class
''' <summary>
''' Represents a collection of short messages
''' </summary>
Public Class ShortMessageCollection
    Inherits List(Of ShortMessage)

End Class
End Namespace

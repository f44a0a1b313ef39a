''' <summary>
''' Groups two event-argument types under one outer class: one carries a requested Size with a
''' Handled flag, the other only a Handled flag. Both are plain holders, and nothing in this file
''' raises or reads them.
''' </summary>
Public Class EventArguments

#Region "PayLineAboutToResizeEventArgs"
    Public Class PayLineAboutToResizeEventArgs
        Inherits EventArgs

        Private _handled As Boolean = False

        ''' <summary>
        ''' Stays 0 by 0 until a caller sets RequestedSize.
        ''' </summary>
        Private _requestedSize As Size = New Size(0, 0)

        Public Property RequestedSize() As Size
            Get
                Return _requestedSize
            End Get
            Set(ByVal value As Size)
                _requestedSize = value
            End Set
        End Property

        Public Property Handled() As Boolean
            Get
                Return _handled
            End Get
            Set(ByVal value As Boolean)
                _handled = value
            End Set
        End Property
    End Class
#End Region

    Public Class PayLineUnitBaseChangingEventArgs
        Inherits EventArgs

        ''' <summary>
        ''' Starts False, like the flag in the size-request type.
        ''' </summary>
        Private _handled As Boolean = False

        Public Property Handled() As Boolean
            Get
                Return _handled
            End Get
            Set(ByVal value As Boolean)
                _handled = value
            End Set
        End Property
    End Class
End Class

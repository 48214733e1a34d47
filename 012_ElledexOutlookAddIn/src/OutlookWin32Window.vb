Imports System.Windows.Forms

''' <summary>
''' Defines a <see cref="IWin32Window"/> that wraps a Outlook window handle.
''' </summary>
Public Class OutlookWin32Window : Implements IWin32Window

    ''' <summary>
    ''' The handle is never validated, so IntPtr.Zero can be wrapped.
    ''' </summary>
    Private _windowHandle As IntPtr = IntPtr.Zero

    ''' <summary>
    ''' Defines a new <see cref="IWin32Window"/> wrapping a Outlook window <paramref name="handle"/>.
    ''' </summary>
    Public Sub New(ByVal handle As IntPtr)
        ' Stored as given. The window is neither owned nor released by this wrapper.
        _windowHandle = handle
    End Sub

    ''' <summary>
    ''' Returns the window handle.
    ''' </summary>
    Public ReadOnly Property Handle As IntPtr Implements System.Windows.Forms.IWin32Window.Handle
        Get
            Return _windowHandle
        End Get
    End Property

End Class

''' <summary>
''' A WebBrowser that also raises the browser's NewWindow2 event (sink DWebBrowserEvents2 in TaxChallan.EFilingService.vb),
''' so that a pop-up can be handed to another browser through ppDisp, and exposes the browser's
''' Application and RegisterAsBrowser properties.
''' </summary>
Public Class WebBrowserEx
    Inherits WebBrowser

    Public Event NewWindow2 As EventHandler(Of WebBrowserNewWindow2EventArgs)

    Private cookie As AxHost.ConnectionPointCookie
    Private sink As WebBrowserEventSink

    Protected Overrides Sub CreateSink()
        MyBase.CreateSink()
        Try
            sink = New WebBrowserEventSink(Me)
            cookie = New AxHost.ConnectionPointCookie(Me.ActiveXInstance, sink, GetType(DWebBrowserEvents2))
        Catch ex As Exception
            ' No ActiveX browser (not Windows): pop-ups then open through the ordinary NewWindow event.
            cookie = Nothing
        End Try
    End Sub

    Protected Overrides Sub DetachSink()
        If cookie IsNot Nothing Then cookie.Disconnect() : cookie = Nothing
        MyBase.DetachSink()
    End Sub

    Protected Overridable Sub OnNewWindow2(e As WebBrowserNewWindow2EventArgs)
        RaiseEvent NewWindow2(Me, e)
    End Sub

    ''' <summary>The browser's automation object, given to another browser's NewWindow2 as ppDisp.</summary>
    Public ReadOnly Property Application As Object
        Get
            Try
                Return Me.ActiveXInstance.Application
            Catch ex As Exception
                Return Me.ActiveXInstance
            End Try
        End Get
    End Property

    Private _registerAsBrowser As Boolean
    Public Property RegisterAsBrowser As Boolean
        Get
            Return _registerAsBrowser
        End Get
        Set(value As Boolean)
            _registerAsBrowser = value
            Try
                Me.ActiveXInstance.RegisterAsBrowser = value
            Catch ex As Exception
            End Try
        End Set
    End Property

    Private Class WebBrowserEventSink
        Inherits Runtime.InteropServices.StandardOleMarshalObject
        Implements DWebBrowserEvents2

        Private ReadOnly owner As WebBrowserEx

        Public Sub New(owner As WebBrowserEx)
            Me.owner = owner
        End Sub

        Public Sub NewWindow2(ByRef ppDisp As Object, ByRef cancel As Boolean) Implements DWebBrowserEvents2.NewWindow2
            Dim e As New WebBrowserNewWindow2EventArgs(ppDisp, cancel)
            owner.OnNewWindow2(e)
            ppDisp = e.ppDisp
            cancel = e.Cancel
        End Sub

        Public Sub NavigateError(pDisp As Object, ByRef URL As Object, ByRef frame As Object, ByRef statusCode As Object, ByRef cancel As Boolean) Implements DWebBrowserEvents2.NavigateError
        End Sub
    End Class
End Class

''' <summary>Arguments of WebBrowserEx.NewWindow2: ppDisp receives the browser that is to show the new window.</summary>
Public Class WebBrowserNewWindow2EventArgs
    Inherits System.ComponentModel.CancelEventArgs

    Public Property ppDisp As Object

    Public Sub New(ppDisp As Object, cancel As Boolean)
        MyBase.New(cancel)
        Me.ppDisp = ppDisp
    End Sub
End Class

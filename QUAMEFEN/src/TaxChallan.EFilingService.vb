' Holds the TaxChallan form's keystroke filter, its e-payment button and its constructor,
' alongside a SOAP client for a return-status web service, a module of native DLL declarations and
' a COM event interface for a web browser control. On the client's synchronous path, a
' getITRVStatusRequest carrying PAN and AssessmentYear goes through Invoke, and the first result
' is cast to getITRVStatusResponse. On the asynchronous path, InvokeAsync calls back through a
' cached delegate, which raises getITRVStatusCompleted with a getITRVStatusCompletedEventArgs. The
' client's Url and UseDefaultCredentials properties share a flag recording whether the caller set
' credentials. Because of that flag, moving off a localhost service clears credentials only when
' the caller never chose them.
Imports System.Windows.Forms.ListView
Imports System.IO.FileStream
Imports System.IO
Imports System.Math
Imports System.Net.WebClient
Imports System.Threading
Imports vb = Microsoft.VisualBasic
Imports Microsoft.Office.Interop
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Xml
Imports iTextSharp.text
Imports iTextSharp
Imports GenerateSelectionQuary
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports clsencryption
Imports clsCompression
Imports System.IO.Compression
Imports Newtonsoft.Json
Imports System.Net.Mail
Imports System.Data.Odbc
Imports MergePdfs.MergePDF
Imports TelerikWinGrid

Imports Telerik.WinControls.UI
Partial Public Class TaxChallan
    Inherits Telerik.WinControls.UI.RadForm

    Private rp As New DataAccessLayer.clsReport
    Dim sec As New GenricClass.Section
    ''' <summary>
    ''' Each of these arrays starts with a single element at index 0, and brwordsval starts as an
    ''' empty string rather than Nothing.
    ''' </summary>
    Public finalwords(0) As String, brwords(0) As String, brwordsval As String = "", brwords1(0) As String,
           brwords2(0) As String,
           brwords3(0) As String,
           brwords4(0) As String
    ''' <summary>
    ''' TlsBtnEFiling_Click reads this flag and opens the browser only while it is False.
    ''' </summary>
    Public isFormShown As Boolean = False
    Friend total As String = ""

    ''' <summary>
    ''' One handler is shared by every text box listed after Handles, so adding a box to the filter
    ''' means adding it to this list.
    ''' </summary>
    Private Sub TextBox196_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox196.KeyPress, TextBox195.KeyPress, TextBox194.KeyPress, TextBox193.KeyPress, TextBox192.KeyPress, TextBox191.KeyPress, TextBox190.KeyPress, TextBox189.KeyPress, TextBox188.KeyPress, TextBox217.KeyPress, TextBox216.KeyPress, TextBox215.KeyPress, TextBox214.KeyPress, TextBox213.KeyPress, TextBox212.KeyPress, TextBox211.KeyPress, TextBox210.KeyPress, TextBox209.KeyPress, TextBox208.KeyPress, TextBox207.KeyPress, TextBox206.KeyPress, TextBox205.KeyPress, TextBox204.KeyPress, TextBox203.KeyPress, TextBox202.KeyPress, TextBox201.KeyPress, TextBox200.KeyPress, TextBox199.KeyPress, TextBox198.KeyPress, TextBox197.KeyPress, TextBox228.KeyPress, TextBox229.KeyPress, TextBox230.KeyPress, TextBox231.KeyPress, TextBox232.KeyPress, TextBox233.KeyPress, TextBox234.KeyPress, TextBox235.KeyPress, TextBox236.KeyPress, TextBox237.KeyPress, TextBox248.KeyPress, TextBox249.KeyPress, TextBox250.KeyPress, TextBox251.KeyPress, TextBox252.KeyPress, TextBox253.KeyPress, TextBox254.KeyPress, TextBox255.KeyPress, TextBox256.KeyPress, TextBox257.KeyPress
        Dim code As Integer
        ' The character's code goes to integeron, and a result of 0 marks the key as rejected.
        code = integeron(Asc(e.KeyChar))
        If code = 0 Then
            ' Overwriting the key character keeps the rejected key out of the text, and the event
            ' carries on with the replacement.
            e.KeyChar = ""
        End If
    End Sub

    Private Sub TlsBtnEFiling_Click(sender As Object, e As EventArgs) Handles TlsBtnEFiling.Click
        If isFormShown = False Then
            ' The page opens in the system's default browser through the shell. When isFormShown
            ' is True, the empty Else branch does nothing.
            System.Diagnostics.Process.Start("https://eportal.incometax.gov.in/iec/foservices/#/e-pay-tax-prelogin/user-details")
        Else
        End If
    End Sub


    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Reading Me.Handle forces the window handle to exist, so this must follow
        ' InitializeComponent. WS_EX_COMPOSITED makes Windows paint the window and its children
        ' double-buffered, which cuts flicker on a form with many controls.
        Dim exStyle As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        exStyle = exStyle Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, exStyle)

        ' Add any initialization after the InitializeComponent() call.
        ' Disable CustomizeContextMenu for the RadCommandBar instance 'RadCommandbar1"
        AddHandler Me.RadCommandBar1.CustomizeContextMenu.DropDownOpening, AddressOf Me.CustomizeContextMenu_DropDownOpening
    End Sub

    Private Sub CustomizeContextMenu_DropDownOpening(sender As Object, e As System.ComponentModel.CancelEventArgs)
        ' Cancelling the opening event stops the command bar's customize menu from ever appearing.
        e.Cancel = True
    End Sub

End Class

Namespace ingovincometaxindiaefiling
'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Web.Services.WebServiceBindingAttribute(Name:="itrvstatusPortSoap11", [Namespace]:="https://incometaxindiaefiling.gov.in/ditws/ITRVStatus/v_1_0")>  _
Public Class itrvstatusService
    Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
    
    ''' <summary>
    ''' The delegate is created on the first asynchronous call and reused by every later one.
    ''' </summary>
    Private getITRVStatusOperationCompleted As System.Threading.SendOrPostCallback
    
    ''' <summary>
    ''' True once a caller has set UseDefaultCredentials, or when the starting URL is not a
    ''' localhost service. While it is True, changing Url leaves credentials alone.
    ''' </summary>
    Private useDefaultCredentialsSetExplicitly As Boolean
    
    '''<remarks/>
    Public Sub New()
        MyBase.New
        ' The starting endpoint comes from the application settings, so changing that setting
        ' changes where requests go without touching code.
        Me.Url = My.MySettings.Default.eTDS2012_ingovincometaxindiaefiling_itrvstatusService
        ' A localhost service gets the current user's credentials automatically. Leaving the flag
        ' False lets a later move to a remote Url switch them back off.
        If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
            Me.UseDefaultCredentials = true
            Me.useDefaultCredentialsSetExplicitly = false
        Else
            Me.useDefaultCredentialsSetExplicitly = true
        End If
    End Sub
    
    Public Shadows Property Url() As String
        Get
            Return MyBase.Url
        End Get
        Set
            ' Credentials are cleared only when three things hold: the old URL is local, the
            ' caller never set them, and the new URL is not local. For example, if the settings
            ' URL is localhost on port 8080 and Url is then set to a remote host,
            ' UseDefaultCredentials becomes False.
            If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                        AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                        AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                MyBase.UseDefaultCredentials = false
            End If
            MyBase.Url = value
        End Set
    End Property
    
    Public Shadows Property UseDefaultCredentials() As Boolean
        Get
            Return MyBase.UseDefaultCredentials
        End Get
        Set
            MyBase.UseDefaultCredentials = value
            ' Any explicit assignment pins the flag, so later Url changes never override the
            ' caller's choice.
            Me.useDefaultCredentialsSetExplicitly = true
        End Set
    End Property
    
    '''<remarks/>
    Public Event getITRVStatusCompleted As getITRVStatusCompletedEventHandler
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
    Public Function getITRVStatus(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="https://incometaxindiaefiling.gov.in/ditws/ITRVStatus/v_1_0")> ByVal getITRVStatusRequest As getITRVStatusRequest) As <System.Xml.Serialization.XmlElementAttribute("getITRVStatusResponse", [Namespace]:="https://incometaxindiaefiling.gov.in/ditws/ITRVStatus/v_1_0")> getITRVStatusResponse
        ' Invoke blocks until the reply arrives. results(0) holds the deserialized response
        ' element, and a SOAP fault surfaces as an exception instead of a result.
        Dim results() As Object = Me.Invoke("getITRVStatus", New Object() {getITRVStatusRequest})
        Return CType(results(0),getITRVStatusResponse)
    End Function
    
    '''<remarks/>
    Public Overloads Sub getITRVStatusAsync(ByVal getITRVStatusRequest As getITRVStatusRequest)
        Me.getITRVStatusAsync(getITRVStatusRequest, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub getITRVStatusAsync(ByVal getITRVStatusRequest As getITRVStatusRequest, ByVal userState As Object)
        If (Me.getITRVStatusOperationCompleted Is Nothing) Then
            Me.getITRVStatusOperationCompleted = AddressOf Me.OngetITRVStatusOperationCompleted
        End If
        ' userState travels with the call and comes back in the completed event, letting a caller
        ' tell overlapping requests apart.
        Me.InvokeAsync("getITRVStatus", New Object() {getITRVStatusRequest}, Me.getITRVStatusOperationCompleted, userState)
    End Sub
    
    Private Sub OngetITRVStatusOperationCompleted(ByVal arg As Object)
        ' With no subscriber, the completed result is simply dropped.
        If (Not (Me.getITRVStatusCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent getITRVStatusCompleted(Me, New getITRVStatusCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    '''<remarks/>
    Public Shadows Sub CancelAsync(ByVal userState As Object)
        MyBase.CancelAsync(userState)
    End Sub
    
    ''' <summary>
    ''' Nothing or an empty URL counts as not local. A malformed or relative URL makes the Uri
    ''' constructor throw.
    ''' </summary>
    Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
        If ((url Is Nothing)  _
                    OrElse (url Is String.Empty)) Then
            Return false
        End If
        Dim wsUri As System.Uri = New System.Uri(url)
        ' Both conditions must hold, so localhost on port 80 returns False while localhost on port
        ' 8080 returns True. The host comparison ignores case.
        If ((wsUri.Port >= 1024)  _
                    AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
            Return true
        End If
        Return false
    End Function
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="https://incometaxindiaefiling.gov.in/ditws/ITRVStatus/v_1_0")>  _
Public Class getITRVStatusRequest
    
    ''' <summary>
    ''' The PAN and AssessmentYear values are serialized as unqualified child elements of the
    ''' request, exactly as stored.
    ''' </summary>
    Private pANField As String
    
    Private assessmentYearField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
    Public Property PAN() As String
        Get
            Return Me.pANField
        End Get
        Set
            Me.pANField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
    Public Property AssessmentYear() As String
        Get
            Return Me.assessmentYearField
        End Get
        Set
            Me.assessmentYearField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="https://incometaxindiaefiling.gov.in/ditws/ITRVStatus/v_1_0")>  _
Public Class getITRVStatusResponse
    
    ''' <summary>
    ''' Holds the service's reply text as received, with no parsing applied.
    ''' </summary>
    Private resultField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
    Public Property result() As String
        Get
            Return Me.resultField
        End Get
        Set
            Me.resultField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
Public Delegate Sub getITRVStatusCompletedEventHandler(ByVal sender As Object, ByVal e As getITRVStatusCompletedEventArgs)

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class getITRVStatusCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    ''' <summary>
    ''' The raw results array from InvokeAsync is kept untouched until Result is read.
    ''' </summary>
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    '''<remarks/>
    Public ReadOnly Property Result() As getITRVStatusResponse
        Get
            ' If the call failed or was cancelled, this throws before the array is read, so Result
            ' never returns a half-filled response.
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),getITRVStatusResponse)
        End Get
    End Property
End Class

End Namespace

''' <summary>
''' Every entry point here returns an Int16 code, and the caller must interpret each one, since the
''' declarations carry no meaning for the values.
''' </summary>
Module Crypto
    'Detects Trial Days Left
    Declare Function GetDaysLeft Lib "cryp2007.dll" () As Int16


    'GENERIC FUNCTIONS
    Declare Function ResetControlFile Lib "cryp2007.dll" () As Int16
    ''' <summary>
    ''' Declare passes ByVal String arguments to the DLL as ANSI strings by default, so the native
    ''' side receives single-byte text.
    ''' </summary>
    Declare Function GetEncryptedInfo Lib "cryp2007.dll" (ByVal scode As String) As Int16
    Declare Function GetRuns Lib "cryp2007.dll" () As Int16
    Declare Function SetActivationCode Lib "cryp2007.dll" (ByVal cylevan As String) As Int16
    Declare Function SetTransferCode Lib "cryp2007.dll" (ByVal X As Int16) As Int16
    Declare Function TransferHardwareID Lib "cryp2007.dll" () As Int16
    Declare Function GetTransferCode Lib "cryp2007.dll" () As Int16
    Declare Function SetModuleMask Lib "cryp2007.dll" (ByVal X As Int16) As Int16
    Declare Function CheckModuleMask Lib "cryp2007.dll" (ByVal X As Int16) As Int16
    Declare Function SetGlobals Lib "cryp2007.dll" (ByVal pkey As Int16, ByVal str As String) As Int16

    'Implements Internet Access
    Declare Function InetSendCode Lib "cryp2007.dll" (ByVal Url As String, ByVal Path As String, ByVal Port As Int16, ByVal SerCode As String, ByVal Pass As String) As Int16
    Declare Function InetGetCode Lib "cryp2007.dll" (ByVal ActCode As String) As Int16

    Declare Function UsersUpdate Lib "cryp2007.dll" () As Int16
    Declare Function SetTrialSettings Lib "cryp2007.dll" (ByVal W As Int16, ByVal X As Int16, ByVal Y As Int16, ByVal Z As Int16) As Int16
    Declare Function LicenseCheck Lib "cryp2007.dll" (ByVal X As Int16) As Int16
    Declare Function IsLicensed Lib "cryp2007.dll" (ByVal X As Int16) As Int16
    Declare Function UsersCheck Lib "cryp2007.dll" () As Int16
    Declare Function CheckActivationCode Lib "cryp2007.dll" (ByVal X As Int16) As Int16
End Module


''' <summary>
''' These values must match the dispatch ids the browser control fires for these events, or the
''' handlers will never be called.
''' </summary>
Public Enum DISPID
    NEWWINDOW2 = 251
    NAVIGATERROR = 271
End Enum
''' <summary>
''' The attributes make this a dispatch-only COM interface, and the Guid tells the event connection
''' which outgoing interface to hook.
''' </summary>
<Runtime.InteropServices.ComImport(), _
    Runtime.InteropServices.Guid("34A715A0-6587-11D0-924A-0020AFC7AC4D"), _
    Runtime.InteropServices.InterfaceType(Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch), _
    Runtime.InteropServices.TypeLibType(Runtime.InteropServices.TypeLibTypeFlags.FHidden)> _
Public Interface DWebBrowserEvents2
    ''' <summary>
    ''' Both parameters are In/Out by reference, so a handler can hand back a window object for the
    ''' new window or set cancel to True to block it.
    ''' </summary>
    <Runtime.InteropServices.DispId(DISPID.NEWWINDOW2)> Sub NewWindow2( _
        <Runtime.InteropServices.[In](), Runtime.InteropServices.Out(), Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.IDispatch)> ByRef ppDisp As Object, _
         <Runtime.InteropServices.[In](), Runtime.InteropServices.Out()> ByRef cancel As Boolean)

    ''' <summary>
    ''' Only cancel is marked Out, so the URL, frame and status code are read-only inputs, and
    ''' setting cancel is the handler's one way to affect navigation.
    ''' </summary>
    <Runtime.InteropServices.DispId(DISPID.NAVIGATERROR)> Sub NavigateError( _
        <Runtime.InteropServices.[In](), Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.IDispatch)> ByVal pDisp As Object, _
         <Runtime.InteropServices.[In]()> ByRef URL As Object, _
         <Runtime.InteropServices.[In]()> ByRef frame As Object, _
         <Runtime.InteropServices.[In]()> ByRef statusCode As Object, _
         <Runtime.InteropServices.[In](), Runtime.InteropServices.Out()> ByRef cancel As Boolean)

End Interface

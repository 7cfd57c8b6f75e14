' Provides two helpers for work that runs beside the UI thread. clsProgress shows a progress
' dialog on its own thread; the dialog and thread are shared, so startProgress must run before
' UpdateLabels or stopProgress. clsThread runs on a worker and reaches the main form only through
' delegates passed to Control.Invoke, so all control changes happen on the form's thread. It loads
' feed items from an XML file next to the executable, adds one label per shown item, and then sets
' the panel height. StartUpdate asks an update service for version details and tells the form when
' rows come back.
Option Compare Text
Option Explicit On

Imports System
Imports System.IO
Imports System.Data.SqlClient
Imports System.Net
Imports System.Xml
Public Class clsProgress
    ''' <summary>
    ''' Shared, so every instance drives the same dialog; startProgress replaces it on each run.
    ''' </summary>
    Public Shared A As FrmProgress = New FrmProgress()
    Dim Shared th As System.Threading.Thread = New System.Threading.Thread(AddressOf showProgressForm)
    Public StopCalculationProcess As Boolean = False

    Public Sub startProgress()
        ' A fresh form is created because stopProgress disposes the previous one.
        A = New FrmProgress()
        A.TopLevel = True
        th = New System.Threading.Thread(AddressOf showProgressForm)
        th.Name = "first"
        ' ShowDialog blocks this new thread in its own message loop, so the calling thread keeps
        ' working.
        th.Start()
    End Sub
    Public Sub UpdateLabels(ByVal total As Long, ByVal done As Long)
        A.UpdateLabels(total, done)
        ' Copies the dialog's stop flag so the caller can poll StopCalculationProcess after each
        ' update.
        StopCalculationProcess = A.StopCalculationProcess
        If StopCalculationProcess Then
            th.Abort()
            th = Nothing
        End If
        ' Pumps the calling thread's messages so its windows stay responsive during long loops.
        System.Windows.Forms.Application.DoEvents()
    End Sub
    Private Shared Sub showProgressForm()
        A.ShowDialog()
    End Sub
    Public Sub stopProgress()
        ' th is Nothing once stopped, so a second call does not abort again.
        Try
            ' Exceptions from disposing are swallowed, so stopping works even if the dialog is
            ' already gone.
            A.Dispose()
        Catch ex As Exception
        End Try
        If th IsNot Nothing Then
            th.Abort()
            th = Nothing
        End If

    End Sub
End Class

Public Class clsThread

    Private m_MainWindow As Windows.Forms.Form
    Private m_AddMainWindow As AddMainWindow
    Private m_NotifyMainWindow As NotifyMainWindow
    Private m_ClearFlowWindow As ClearFlowWindow
    Private m_SetSizeWindow As SetSizeWindow
    Private m_GetUpdateWindow As GetUpdateWindow
    Private m_FeedDesc As String
    Private m_Ishyper As Boolean
    ''' <summary>
    ''' Two slots in the order AddMainWindow takes them: description, then hyperlink flag.
    ''' </summary>
    Private m_LabelArgs() As Object = New Object(1) {}
    Private m_FlowSize As Single
    ''' <summary>
    ''' One slot holding the height for SetSizeWindow.
    ''' </summary>
    Private m_Args() As Object = New Object(0) {}

    Private Delegate Sub AddMainWindow(ByVal FeedDesc As String, ByVal IsHyper As Boolean)
    Private Delegate Sub NotifyMainWindow()
    Private Delegate Sub ClearFlowWindow()
    Private Delegate Sub SetSizeWindow(ByVal nHeight As Single)
    Private Delegate Sub GetUpdateWindow()


    ''' <summary>
    ''' Binds the delegates to the given form's methods so the worker can only reach that form
    ''' through Invoke.
    ''' </summary>
    Sub New(ByRef MainWindow As FrmNewRegular)
        m_MainWindow = MainWindow
        m_AddMainWindow = New AddMainWindow(AddressOf MainWindow.AddLabelToFlow)
        m_ClearFlowWindow = New ClearFlowWindow(AddressOf MainWindow.ClearFlowControls)
        m_SetSizeWindow = New SetSizeWindow(AddressOf MainWindow.SetFlowSize)
        m_GetUpdateWindow = New GetUpdateWindow(AddressOf MainWindow.SetUpdateDetails)
    End Sub

    ''' <summary>
    ''' Expects a DocumentElement root holding iXml items, each with Description, IsShown and
    ''' IsHyperLink children, matched case-insensitively. If the file is missing, nothing changes.
    ''' Text that CBool cannot convert throws, and nothing here catches it.
    ''' </summary>
    Private Sub LoadFeedData()
        If System.IO.File.Exists(Application.StartupPath & "\FeedServ.Xml") Then
            Dim xmlD As XmlDocument = New XmlDocument
            Dim sDesc As String
            Dim bIsShown As Boolean
            Dim bIsHyper As Boolean
            Dim nTotHeight As Single = 0

            xmlD.Load(Application.StartupPath & "\FeedServ.Xml")
            ' Clears the panel first so a reload does not duplicate labels.
            m_MainWindow.Invoke(m_ClearFlowWindow)
            For Each xmlN As XmlNode In xmlD.ChildNodes
                If xmlN.LocalName.ToString.ToUpper = "DocumentElement".ToUpper Then
                    For Each xmlNsub As XmlNode In xmlN.ChildNodes
                        If xmlNsub.LocalName.ToString.ToUpper = "iXml".ToUpper Then
                            ' Resets per item, so a missing child leaves the item hidden, plain
                            ' and empty.
                            sDesc = "" : bIsShown = False : bIsHyper = False
                            For Each xmlNext As XmlNode In xmlNsub.ChildNodes
                                Select Case xmlNext.LocalName.ToString.ToUpper
                                    Case "Description".ToUpper
                                        sDesc = xmlNext.InnerText
                                    Case "IsShown".ToUpper
                                        bIsShown = CBool(xmlNext.InnerText)
                                    Case "IsHyperLink".ToUpper
                                        bIsHyper = CBool(xmlNext.InnerText)
                                End Select
                            Next
                            If bIsShown = True Then
                                ' This label only measures the text and is disposed here; the form
                                ' builds its own label from the text and flag.
                                Dim nTestes As Label = New Label
                                With nTestes
                                    .AutoSize = False
                                    .Width = 190
                                    .BackColor = Color.White
                                    .ForeColor = Color.Black
                                    .TextAlign = ContentAlignment.TopLeft
                                    .Padding = New Padding(3)
                                    Dim nfont As Font
                                    If bIsHyper Then
                                        nfont = New Font("Segoe UI Semibold", 10, FontStyle.Underline Or FontStyle.Italic)
                                    Else
                                        nfont = New Font("Segoe UI Semibold", 10, FontStyle.Italic)
                                    End If
                                    .Font = nfont

                                    Dim mySize As SizeF
                                    Dim aGraphic As Graphics = nTestes.CreateGraphics
                                    mySize = aGraphic.MeasureString(sDesc, nfont)
                                    aGraphic.Dispose()

                                    ' Treats the measured single-line width over the 190 px width
                                    ' as a line count at 30 px each, plus 14 px; 380 px of text
                                    ' gives 2 × 30 + 14 = 74.
                                    .Height = ((mySize.Width / 190) * 30) + 14
                                    nTotHeight += ((mySize.Width / 190) * 30) + 14
                                    .Text = sDesc
                                    nTestes.Dispose()
                                    nfont.Dispose()
                                End With
                                m_FeedDesc = sDesc
                                m_Ishyper = bIsHyper
                                m_LabelArgs = New Object(1) {}
                                m_LabelArgs(0) = m_FeedDesc
                                m_LabelArgs(1) = m_Ishyper
                                m_MainWindow.Invoke(m_AddMainWindow, m_LabelArgs)
                            End If
                        End If
                    Next
                End If
            Next
            m_FlowSize = nTotHeight

            m_Args = New Object(0) {}
            m_Args(0) = m_FlowSize
            ' Runs after all labels are added and passes the summed height so the panel fits them.
            m_MainWindow.Invoke(m_SetSizeWindow, m_Args)
        End If
    End Sub

    Sub StartThread()
        If IsConnectionAvailable() = True Then
            LoadFeedData()
        Else
            LoadFeedData()
        End If
        ' Blocks the calling thread until the loop below ends.
        StartMoving()

    End Sub
    Private Sub StartMoving()
        ' Invokes the notify delegate on the UI thread about every 89 ms while it is set; when it
        ' is Nothing, the loop ends at once.
        While True
            If Not IsNothing(m_NotifyMainWindow) Then
                m_MainWindow.Invoke(m_NotifyMainWindow)
                System.Threading.Thread.Sleep(89)
            Else
                Exit While
            End If
        End While
    End Sub

    Sub StartUpdate()
        ' Runs only when iUserClient is 1 and a connection is available; any row in the first
        ' returned table triggers SetUpdateDetails on the UI thread. All exceptions are swallowed,
        ' so a failed request leaves the form unchanged.
        If iUserClient = 1 Then
            If IsConnectionAvailable() = True Then
                Try

                    Dim Proxy As WebProxy = New WebProxy()
                    Proxy.UseDefaultCredentials = True
                    Dim dsRet As DataSet = CheckData("https://liveapi.vendor.example/offlineproductsbackend/api/v1/offlineProducts/liveUpdate/versionDetails?LiveUpdateNo=" & GetVersion() & "&ProdutID=" & MasterCDKey & "")
                    If Not IsNothing(dsRet) Then
                        If dsRet.Tables.Count > 0 Then
                            If dsRet.Tables(0).Rows.Count <> 0 Then
                                m_MainWindow.Invoke(m_GetUpdateWindow)
                            End If
                        End If
                    End If
                    dsRet.Dispose()
                Catch ex As Exception

                End Try
            End If
        End If
    End Sub
End Class

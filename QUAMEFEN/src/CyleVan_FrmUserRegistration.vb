' A VB6-style registration form that keeps a shared default instance and frees its designer
' components on disposal. The DefInstance getter builds the instance on demand and rebuilds it
' after disposal. It sets a flag during that build so the constructor adopts the new form as the
' default. Instances built any other way become the default only if they are the application's
' start-up type.
Imports Newtonsoft.Json
Imports System.Net.Http
Imports System.Data.SqlClient
Imports Telerik.WinControls.UI

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Friend Partial Class CyleVan_FrmUserRegistration
    Inherits Telerik.WinControls.UI.RadForm

    Private Shared m_vb6FormDefInstance As CyleVan_FrmUserRegistration
    Private Shared m_InitializingDefInstance As Boolean

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents pnlKey As Telerik.WinControls.UI.RadPanel
    Friend WithEvents PictureBox2 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents chkup As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents lnkSubmit As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkCancel As System.Windows.Forms.LinkLabel
    Friend WithEvents RadTitleBar1 As Telerik.WinControls.UI.RadTitleBar
    Friend WithEvents RadPanel1 As Telerik.WinControls.UI.RadPanel

    Public flgRD1 As Boolean

    Shared Sub New()
        ' Runs once, before the type is first used, so Telerik resolves its types from this
        ' assembly before any form is built.
        Telerik.WinControls.RadTypeResolver.Instance.ResolveTypesInCurrentAssembly = True
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        MyBase.New()
        If m_vb6FormDefInstance Is Nothing Then
            ' The flag is True only inside the DefInstance getter, so only that path, or the
            ' start-up form, claims the default slot.
            If m_InitializingDefInstance Then
                m_vb6FormDefInstance = Me
            Else
                ' EntryPoint is Nothing for an assembly without an entry point, and the resulting
                ' exception is swallowed here.
                Try
                    'For the start-up form, the first instance created is the default instance.
                    If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
                        m_vb6FormDefInstance = Me
                    End If
                Catch
                End Try
            End If
        End If

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Public Shared Property DefInstance() As CyleVan_FrmUserRegistration
        Get
            ' A form closed by the user is disposed, so the next access creates a fresh one.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New CyleVan_FrmUserRegistration()
                m_InitializingDefInstance = False
            End If
            Return m_vb6FormDefInstance
        End Get
        Set(ByVal value As CyleVan_FrmUserRegistration)
            ' Assigning Nothing makes the next Get build a new form.
            m_vb6FormDefInstance = value
        End Set
    End Property

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Managed components are released only on an explicit Dispose, not from the finalizer.
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
End Class

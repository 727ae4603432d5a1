' Shows the license text from eula.rtf in a rich text box and records the user's choice: agreeing
' sets LicenseAgreed and closes the form, while declining ends the program. Callers share one form
' through DefInstance, which is created on first use and recreated after disposal. HideButtons
' switches the form to a view-only mode with just Close.
Option Strict Off
Option Explicit On
Partial Friend Class frmLicense
    Inherits System.Windows.Forms.Form

    Private Shared m_vb6FormDefInstance As frmLicense
    Private Shared m_InitializingDefInstance As Boolean

    Public Sub New()
        MyBase.New()
        If m_vb6FormDefInstance Is Nothing Then
            ' DefInstance raises this flag while it constructs, so the new object becomes the
            ' default instance.
            If m_InitializingDefInstance Then
                m_vb6FormDefInstance = Me
            Else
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

    Public Shared Property DefInstance() As frmLicense
        Get
            ' A closed and disposed form is replaced with a fresh one the next time it is
            ' accessed.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmLicense()
                m_InitializingDefInstance = False
            End If
            Return m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmLicense)
            m_vb6FormDefInstance = Value
        End Set
    End Property

    Private Sub btnAgree_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAgree.Click
        LicenseAgreed = True
        Me.Close()
    End Sub

    Private Sub btnClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Declining terminates the whole application with End rather than just closing this form.
    ''' </summary>
    Private Sub btnDontAgree_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnDontAgree.Click
        End
    End Sub

    Private Sub frmLicense_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' The file must sit in the executable's folder, or LoadFile throws during Load.
        RichTextBox1.LoadFile(Application.StartupPath & "\eula.rtf")
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Call this before showing the form to display the license without asking for agreement.
    ''' </summary>
    Public Sub HideButtons()
        btnAgree.Visible = False
        btnDontAgree.Visible = False
        btnClose.Visible = True
    End Sub
End Class

' A registration form that requires a name, an organization, an email and a code, then passes the
' code to CheckKey. When CheckKey returns true, the trimmed entries are stored in shared settings,
' Tracker is notified, IsTrialVersion is cleared and the form closes; otherwise
' NbrRegistrationAttempts is incremented. DefInstance keeps one shared default form, building a
' new one once the held form is disposed.
Option Strict Off
Option Explicit On

Friend Class frmUnlock
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Form handed out by DefInstance; it is replaced once disposed.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frmUnlock
    ''' <summary>
    ''' True only while DefInstance is constructing a form, so the constructor adopts that new form
    ''' as the default instance.
    ''' </summary>
    Private Shared m_InitializingDefInstance As Boolean

    Public Sub New()
        MyBase.New()
        If m_vb6FormDefInstance Is Nothing Then
            If m_InitializingDefInstance Then
                m_vb6FormDefInstance = Me
            Else
                ' Any exception from the reflection lookup is ignored and leaves the default
                ' instance unset.
                Try
                    'For the start-up form, the first instance created is the default instance.
                    If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
                        m_vb6FormDefInstance = Me
                    End If
                Catch
                End Try
            End If
        End If
        InitializeComponent()
    End Sub

    Public Shared Property DefInstance() As frmUnlock
        Get
            ' A closed form is disposed and cannot be shown again, so a fresh one is created.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmUnlock()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmUnlock)
            m_vb6FormDefInstance = Value
        End Set
    End Property

    Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

	Private Sub btnLicense_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnLicense.Click
		Dim frm As New frmLicense
		frm.HideButtons()
		frm.ShowDialog()
	End Sub

	Private Sub btnOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOk.Click
		' Each check stops at the first empty field and focuses it; a field of only spaces counts
		' as empty.
		If Trim(txtName.Text) = "" Then
			MsgBox("Please Enter Name", MsgBoxStyle.OKOnly, "Name Missing")
			txtName.Focus()
			Exit Sub
		End If
		If Trim(txtOrganizationName.Text) = "" Then
			MsgBox("Please Enter Organization Name", MsgBoxStyle.OKOnly, "Organization Name Missing")
			txtOrganizationName.Focus()
			Exit Sub
		End If
		If Trim(txtEmail.Text) = "" Then
			MsgBox("Please Enter Email Address", MsgBoxStyle.OKOnly, "Email Address Missing")
			txtEmail.Focus()
			Exit Sub
		End If
		Dim strCode As String = Trim(txtCode.Text)
		If Len(strCode) = 0 Then
			MsgBox("You Must Enter a Registration Code", MsgBoxStyle.OKOnly, "Missing Code")
			Exit Sub
		End If
		' CheckKey receives the untrimmed text, while the trimmed text is what gets stored.
		If CheckKey(txtCode.Text) Then
			Call MouseBusy()
			Registered = True
			RegistrationCode = Trim(txtCode.Text)
			modSettings.Name = Trim(txtName.Text)
			OrganizationName = Trim(txtOrganizationName.Text)
            EmailAddress = Trim(txtEmail.Text)
            LastUsageReported = Now()
            ' A failure in Tracker.Track is ignored, so registration still completes.
            Try
                Tracker.Track(TrackerMode.Register)
            Catch
            End Try
			Call MouseNormal()
			MsgBox("Program Successfully Unlocked", MsgBoxStyle.OKOnly, "Unlocked Sucessfully")
			IsTrialVersion = False
			Me.Close()
		Else
			MouseNormal()
			' Only a rejected code is counted; missing fields are not.
			NbrRegistrationAttempts = NbrRegistrationAttempts + 1
			MsgBox("Invalid Registration Code Entered", MsgBoxStyle.OKOnly, "Invalid Key")
			Exit Sub
		End If
	End Sub


    Private Sub llBuyProgram_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llBuyProgram.LinkClicked
        BuyProgram()
    End Sub
End Class

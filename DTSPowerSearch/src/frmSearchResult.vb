' Shows the details of one search-result row, copied from a ListViewItem into labels and a text
' box when the form loads. Callers must assign listItem before showing the form, because Load
' reads its text and five sub-items. A shared default instance is created on demand and reused
' until disposed.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Friend Class frmSearchResult
	Inherits System.Windows.Forms.Form
	
	Public Sub New()
		MyBase.New()
		' An instance takes the shared default slot only when DefInstance is creating it or when
		' this form is the program's start-up type.
		If m_vb6FormDefInstance Is Nothing Then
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
		InitializeComponent()
	End Sub
	
#Region "Upgrade Support "
	Private Shared m_vb6FormDefInstance As frmSearchResult
	Private Shared m_InitializingDefInstance As Boolean
	Public Shared Property DefInstance() As frmSearchResult
		Get
			' A closed and disposed form is replaced by a new one on the next access.
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
				m_InitializingDefInstance = True
				m_vb6FormDefInstance = New frmSearchResult()
				m_InitializingDefInstance = False
			End If
			DefInstance = m_vb6FormDefInstance
		End Get
		Set
			m_vb6FormDefInstance = Value
		End Set
	End Property
#End Region 
	
	Public listItem As System.Windows.Forms.ListViewItem
	Private Sub btnClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnClose.Click
		Me.Close()
	End Sub
	
	Private Sub frmSearchResult_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		' The item needs sub-items 1 through 5, or indexing them throws.
		With listItem
			lblServerName.Text = .Text
			lblDtsPackage.Text = .SubItems(1).Text
			lblObjectType.Text = .SubItems(2).Text
			lblObjectName.Text = .SubItems(3).Text
			lblPropertyName.Text = .SubItems(4).Text
			txtPropertyValue.Text = .SubItems(5).Text
		End With
	End Sub
End Class

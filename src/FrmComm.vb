''' <summary>
''' Keeps one shared form instance, rebuilt on demand after disposal, whose timeout timer signals
''' Comm by setting CommTimeoutFlag on each tick.
''' </summary>
Public Class FrmComm
    Private Shared m_vb6FormDefInstance As FrmComm
    Private Shared m_InitializingDefInstance As Boolean

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public Shared Property DefInstance() As FrmComm
        Get
            ' A disposed form cannot be shown again, so a new one replaces it here.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New FrmComm()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As FrmComm)
            m_vb6FormDefInstance = Value
        End Set
    End Property

    Private Sub TmrCommTimeout_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TmrCommTimeout.Tick
        ' Nothing here clears the flag, so it stays set after the first tick.
        Comm.CommTimeoutFlag = True
    End Sub
End Class

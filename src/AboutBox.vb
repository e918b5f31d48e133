''' <summary>
''' About dialog that puts the application's title and version into Label1; callers share one
''' instance through DefInstance, and the OK button closes it.
''' </summary>
Friend Class AboutBox
    Inherits System.Windows.Forms.Form

    ' Shows the program's name and version.

    Private Shared m_vb6FormDefInstance As AboutBox

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        Label1.Text = My.Application.Info.Title & " Version " & My.Application.Info.Version.ToString()
    End Sub

    Public Shared ReadOnly Property DefInstance() As AboutBox
        Get
            ' A disposed form is replaced with a new one, because showing a disposed form throws
            ' an ObjectDisposedException.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_vb6FormDefInstance = New AboutBox()
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
    End Property

    Private Sub OKButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKButton.Click
        Me.Close()
    End Sub

End Class

''' <summary>
''' A two-state lock that shows an open or closed padlock image. Setting State, or calling Lock or
''' Unlock, redraws the image through UpdateLock. A click on the control or its picture calls
''' InverseLock. InverseLock flips the backing field directly and then redraws once. The constructor
''' starts in the Open state.
''' </summary>
Public Class UCLock
    Private mState As LockState

    Property State() As LockState
        Get
            Return mState
        End Get
        Set(ByVal value As LockState)
            mState = value
            UpdateLock()
        End Set
    End Property

    Sub New()

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        State = LockState.Open
        PictureBox1.Image = My.Resources.lock_open
    End Sub

    Private Sub Lock_Click(sender As Object, e As System.EventArgs) Handles MyBase.Click
        InverseLock()

    End Sub

    Sub InverseLock()

        If State = LockState.Lock Then
            mState = LockState.Open
        Else
            mState = LockState.Lock
        End If

        UpdateLock()
    End Sub

    Private Sub UpdateLock()
        If State = LockState.Lock Then
            PictureBox1.Image = My.Resources.lock
        Else
            PictureBox1.Image = My.Resources.lock_open
        End If
    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        InverseLock()
    End Sub

    Public Sub Lock()
        State = LockState.Lock
    End Sub

    Public Sub Unlock()
        State = LockState.Open
    End Sub
End Class

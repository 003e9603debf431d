' Stand-ins for the licence parts of InTheHand: the licence check and its key dialog.
' They stand for the licence server, and so refuse every key.
Namespace InTheHand

    Public NotInheritable Class Registration

        Public Shared Function Check(ByVal key() As Byte, ByVal entered As String) As Boolean
            Return False
        End Function

    End Class

End Namespace

Namespace InTheHand.Windows.Forms

    Public Class RegistrationForm
        Inherits Form

        Private ReadOnly productKey() As Byte
        Private ReadOnly promptLabel As New Label()
        Private ReadOnly keyBox As New TextBox()
        Private registeredValue As Boolean

        Public Sub New(ByVal key() As Byte)
            productKey = key
            Text = "Register"
            ClientSize = New Size(220, 110)
            promptLabel.SetBounds(8, 8, 204, 30)
            keyBox.SetBounds(8, 42, 204, 20)
            Dim okButton As New Button()
            okButton.Text = "OK"
            okButton.SetBounds(56, 74, 75, 25)
            AddHandler okButton.Click, AddressOf OkClick
            Dim cancel As New Button()
            cancel.Text = "Cancel"
            cancel.DialogResult = DialogResult.Cancel
            cancel.SetBounds(137, 74, 75, 25)
            Controls.AddRange(New Control() {promptLabel, keyBox, okButton, cancel})
            AcceptButton = okButton
            CancelButton = cancel
        End Sub

        Public Property KeyPrompt() As String
            Get
                Return promptLabel.Text
            End Get
            Set(ByVal value As String)
                promptLabel.Text = value
            End Set
        End Property

        Public ReadOnly Property Key() As String
            Get
                Return keyBox.Text
            End Get
        End Property

        Public ReadOnly Property IsRegistered() As Boolean
            Get
                Return registeredValue
            End Get
        End Property

        Private Sub OkClick(ByVal sender As Object, ByVal e As EventArgs)
            registeredValue = InTheHand.Registration.Check(productKey, keyBox.Text)
            If registeredValue Then
                DialogResult = DialogResult.Yes
            Else
                MessageBox.Show("The registration key is not valid.", "Register")
                DialogResult = DialogResult.No
            End If
        End Sub

    End Class

    ' The desktop colour dialog does the work.
    Public Class ColorDialog
        Inherits System.Windows.Forms.ColorDialog
    End Class

End Namespace

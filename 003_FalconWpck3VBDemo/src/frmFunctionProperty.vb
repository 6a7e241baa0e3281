Option Infer On

Public Class frmFunctionProperty

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        Me.InitializeComponent()

    End Sub

    Public Property ObjectID() As Byte
        Get
            ' Throws FormatException or OverflowException unless the text is a whole number from 0
            ' to 255, including when it is empty.
            Return Convert.ToByte(TextBoxObjectId.Text)
        End Get
        Set(ByVal Value As Byte)
            TextBoxObjectId.Text = Value.ToString
        End Set
    End Property

    Public Property PropertyID() As Byte
        Get
            Return Convert.ToByte(TextBoxPropertyId.Text)
        End Get
        Set(ByVal Value As Byte)
            TextBoxPropertyId.Text = Value.ToString
        End Set
    End Property

    Public Property Data() As String
        Get
            Return TextBoxData.Text
        End Get
        Set(ByVal Value As String)
            TextBoxData.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' An empty data box skips all checks and is accepted.
    ''' </summary>
    Private Sub ValidateDataInput()

        ' Throws ArgumentException if the supplied data doesn't have the right
        ' syntax (or item count).
        ' Syntax: "0x00 0x01,  ... 0x..."
        ' Maximal item count = 11.
        ' Note: Leading "0x" or "0X" must be present.

        If TextBoxData.Text.Length > 0 Then
            ' see, if it is a hex value
            Dim cnt As Integer = 0
            ' Splits on single spaces only, so a double space yields an empty item that fails the
            ' length check; "0x0A 0xFF" gives two items.
            Dim items() As String = TextBoxData.Text.Split(" ".ToCharArray)
            If items.Length > 0 Then
                For Each item As String In items
                    If item.Length <> 4 Then
                        Throw New ArgumentException("")
                    End If
                    If Not (item.StartsWith("0x") Or item.StartsWith("0X")) Then
                        Throw New ArgumentException("")
                    End If
                    Convert.ToInt32(item.Substring(2), 16) ' could throw exception in case of parsing error
                    cnt += 1
                Next
            End If
            ' Counted after parsing, so twelve well-formed items still fail.
            If cnt > 11 Then
                Throw New ArgumentException("")
            End If
        End If

    End Sub

    Private Sub ButtonOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonOK.Click

        ' ButtonOK has no DialogResult of its own, so the form closes only when every check has
        ' passed and the end sets OK.
        Me.DialogResult = DialogResult.None

        ' Check ObjectID.
        Try
            Convert.ToByte(TextBoxObjectId.Text)
        Catch
            MessageBox.Show("The object ID must be in range 0...255")
            TextBoxObjectId.Focus()
            Return
        End Try
        ' Check PropertyID
        Try
            Convert.ToByte(TextBoxPropertyId.Text)
        Catch
            MessageBox.Show("The property ID must be in range 0...255")
            TextBoxPropertyId.Focus()
            Return
        End Try
        ' Check Data
        Try
            ValidateDataInput()
        Catch
            MessageBox.Show("The data must be specified in the format \'0x00 0x01\' and should not contain more than 11 values")
            TextBoxData.Focus()
            Return
        End Try

        ' finally set dialog result and leave OK
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Hide()

    End Sub

End Class

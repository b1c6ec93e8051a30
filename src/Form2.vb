Option Strict Off
Option Explicit On
''' <summary>
''' The About dialog. form1_Load creates it once and About shows it modally; OK closes it.
''' </summary>
Public Class Form2
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub Form2_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        lblName.Text = frmForm1.Text
    End Sub
End Class

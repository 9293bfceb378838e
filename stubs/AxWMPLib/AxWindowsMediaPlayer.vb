' Stand-in for the Windows Media Player ActiveX control (AxWMPLib), a renderer that can't be had
' without COM. It plays nothing: it shows the URL it was given, with only the members the player calls.
Public Class AxWindowsMediaPlayer
    Inherits System.Windows.Forms.Control
    Implements System.ComponentModel.ISupportInitialize

    Public Class WMPControls
        Public Property currentPosition As Double
    End Class

    Public ReadOnly Property Ctlcontrols As New WMPControls
    Public Property OcxState As System.Windows.Forms.AxHost.State
    Public Property uiMode As String
    Public Property stretchToFit As Boolean
    Private _url As String = ""

    Public Property URL As String
        Get
            Return _url
        End Get
        Set(ByVal value As String)
            _url = value
            Ctlcontrols.currentPosition = 0
            Invalidate()
        End Set
    End Property

    Public Sub New()
        BackColor = System.Drawing.Color.Black
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)
        Dim centred As New System.Drawing.StringFormat With {.Alignment = System.Drawing.StringAlignment.Center, .LineAlignment = System.Drawing.StringAlignment.Center}
        e.Graphics.DrawString("Playing: " & _url, Font, System.Drawing.Brushes.White, ClientRectangle, centred)
    End Sub

    Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
    End Sub

    Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
    End Sub
End Class

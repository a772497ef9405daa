' Stand-in for Internet Explorer's ActiveX browser control (AxSHDocVw.AxWebBrowser).
' There is no COM and no HTML renderer on this machine: this plain control keeps the members
' the two editors use, and Navigate shows the address it was given.
Namespace Global.AxSHDocVw

    Public Class AxWebBrowser
        Inherits System.Windows.Forms.Label
        Implements System.ComponentModel.ISupportInitialize

        Public Property OcxState As System.Windows.Forms.AxHost.State

        Public Property ContainingControl As System.Windows.Forms.ContainerControl

        Public Sub Navigate(ByVal URL As String)
            Me.Text = URL
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub

    End Class

End Namespace

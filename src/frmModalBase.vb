Option Strict On
Option Explicit On 

''' <summary>
''' Fixed-size dialog template with a help button anchored top-right.
''' </summary>
Public Class frmModalBase

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

End Class

Public Class Form1

    ''' <summary>
    ''' Controls exist only after InitializeComponent, so setup goes after it.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

End Class

Namespace Global.App
''' <summary>
''' Stand-in for the program's picture resources: SC2 is a blank placeholder of ZZalritia's size.
''' </summary>
Friend Module Resources
    Friend ReadOnly Property SC2 As System.Drawing.Image
        Get
            Return New System.Drawing.Bitmap(353, 537)
        End Get
    End Property
End Module
End Namespace

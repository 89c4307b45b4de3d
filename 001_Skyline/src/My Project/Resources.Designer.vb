Namespace My.Resources

    ''' <summary>
    ''' Form1's background images, embedded from the Resources folder as Skyline.NAME.png. The
    ''' pictures themselves are blank placeholders.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private Function GetImage(ByVal name As String) As Global.System.Drawing.Bitmap
            Return New Global.System.Drawing.Bitmap(GetType(Resources).Assembly.GetManifestResourceStream("Skyline." & name & ".png"))
        End Function

        Friend ReadOnly Property blooper12() As Global.System.Drawing.Bitmap
            Get
                Return GetImage("blooper12")
            End Get
        End Property

        Friend ReadOnly Property Blooper2() As Global.System.Drawing.Bitmap
            Get
                Return GetImage("Blooper2")
            End Get
        End Property

        Friend ReadOnly Property blooper3() As Global.System.Drawing.Bitmap
            Get
                Return GetImage("blooper3")
            End Get
        End Property
    End Module
End Namespace

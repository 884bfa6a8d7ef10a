Namespace My.Resources

    ''' <summary>
    ''' The project's resources, embedded in the assembly under their file names.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        ''' <summary>The window icon (a blank placeholder until the art is supplied).</summary>
        Friend ReadOnly Property graphtool() As System.Drawing.Icon
            Get
                Using stream = GetType(Resources).Assembly.GetManifestResourceStream("graphtool.ico")
                    Return New System.Drawing.Icon(stream)
                End Using
            End Get
        End Property

    End Module

End Namespace

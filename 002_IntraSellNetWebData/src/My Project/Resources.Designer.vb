Option Strict On
Option Explicit On

Namespace My.Resources

    ''' <summary>
    ''' The images of My Project\Resources.resx.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property refresh1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("refresh1"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Zustellung_a() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Zustellung_a"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bonieren_am_handy() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bonieren_am_handy"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property printer() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("printer"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property table_36x() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("table_36x"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property call_split() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("call_split"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace

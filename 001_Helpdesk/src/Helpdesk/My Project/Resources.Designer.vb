Option Strict On
Option Explicit On

Namespace My.Resources

    ''' <summary>
    ''' Imagens dos botões das barras de ferramentas. As imagens são marcadores em branco (16x16).
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private ReadOnly imagens As New Global.System.Collections.Generic.Dictionary(Of String, Global.System.Drawing.Bitmap)

        Private Function Imagem(ByVal nome As String) As Global.System.Drawing.Bitmap
            If Not imagens.ContainsKey(nome) Then
                imagens(nome) = New Global.System.Drawing.Bitmap(16, 16)
            End If
            Return imagens(nome)
        End Function

        Friend ReadOnly Property _22() As Global.System.Drawing.Bitmap
            Get
                Return Imagem("_22")
            End Get
        End Property

        Friend ReadOnly Property add() As Global.System.Drawing.Bitmap
            Get
                Return Imagem("add")
            End Get
        End Property

        Friend ReadOnly Property add1() As Global.System.Drawing.Bitmap
            Get
                Return Imagem("add1")
            End Get
        End Property

        Friend ReadOnly Property accept() As Global.System.Drawing.Bitmap
            Get
                Return Imagem("accept")
            End Get
        End Property

        Friend ReadOnly Property home() As Global.System.Drawing.Bitmap
            Get
                Return Imagem("home")
            End Get
        End Property

        Friend ReadOnly Property mail_next() As Global.System.Drawing.Bitmap
            Get
                Return Imagem("mail_next")
            End Get
        End Property

        Friend ReadOnly Property printer() As Global.System.Drawing.Bitmap
            Get
                Return Imagem("printer")
            End Get
        End Property

        Friend ReadOnly Property process_accept() As Global.System.Drawing.Bitmap
            Get
                Return Imagem("process_accept")
            End Get
        End Property

        Friend ReadOnly Property remove() As Global.System.Drawing.Bitmap
            Get
                Return Imagem("remove")
            End Get
        End Property

        Friend ReadOnly Property remove1() As Global.System.Drawing.Bitmap
            Get
                Return Imagem("remove1")
            End Get
        End Property

        Friend ReadOnly Property search() As Global.System.Drawing.Bitmap
            Get
                Return Imagem("search")
            End Get
        End Property

        Friend ReadOnly Property search1() As Global.System.Drawing.Bitmap
            Get
                Return Imagem("search1")
            End Get
        End Property

    End Module

End Namespace

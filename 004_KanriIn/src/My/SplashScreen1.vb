Option Explicit On

''' <summary>
''' 起動画面(021 UriageSyukei の SplashScreen1)は別のアセンブリのフォームなので、このプログラムの
''' My.Forms には入らない。フォームのコードが SplashScreen1.SetVisible(...) と呼ぶ先として、
''' My.Application が表示している起動画面そのものを返す(表示していなければ Nothing)。
''' </summary>
Friend Module Mdl_SplashScreen1

    Friend ReadOnly Property SplashScreen1() As Global.UriageSyukei.SplashScreen1
        Get
            Return TryCast(My.Application.SplashScreen, Global.UriageSyukei.SplashScreen1)
        End Get
    End Property

End Module

Option Explicit On

Namespace My

    ''' <summary>
    ''' 起動画面(021 UriageSyukei の SplashScreen1)は別のアセンブリのフォームなので、このプログラムの
    ''' My.Forms には入らない。フォームのコードが My.Forms.SplashScreen1.SetInitMessage(...) と呼ぶ先として、
    ''' My.Application が表示している起動画面そのものを返す。表示していない場合(010 などからフォームを
    ''' 直接作った場合)は、表示しない起動画面を一つ作って返す。
    ''' </summary>
    Partial Module MyProject
        Partial Friend NotInheritable Class MyForms

            Public ReadOnly Property SplashScreen1() As Global.UriageSyukei.SplashScreen1
                Get
                    Return Global.UriageSyukei.Shown.Mdl_SplashScreen.SplashScreen1
                End Get
            End Property

        End Class
    End Module

End Namespace

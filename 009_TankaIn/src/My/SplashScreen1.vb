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

            Private Cls_NotShownSplashScreen As Global.UriageSyukei.SplashScreen1 = Nothing

            Public ReadOnly Property SplashScreen1() As Global.UriageSyukei.SplashScreen1
                Get
                    Dim ClsRtn As Global.UriageSyukei.SplashScreen1 = TryCast(My.Application.SplashScreen, Global.UriageSyukei.SplashScreen1)
                    If ClsRtn Is Nothing Then
                        If Cls_NotShownSplashScreen Is Nothing OrElse Cls_NotShownSplashScreen.IsDisposed Then
                            Cls_NotShownSplashScreen = New Global.UriageSyukei.SplashScreen1
                        End If
                        ClsRtn = Cls_NotShownSplashScreen
                    End If
                    Return ClsRtn
                End Get
            End Property

        End Class
    End Module

End Namespace

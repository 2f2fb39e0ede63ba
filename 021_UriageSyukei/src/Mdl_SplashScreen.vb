Namespace Shown

''' <summary>
''' 起動画面(021 UriageSyukei の SplashScreen1)
''' フォームの Load が SplashScreen1.SetInitMessage などで呼ぶ、起動中のプログラムの起動画面を返す
''' (SplashScreen1 を起動画面にする各プログラムが、Imports UriageSyukei.Shown で使う)
''' </summary>
Public Module Mdl_SplashScreen

    '起動画面が表示されていない時に使うインスタンス(表示はしない)
    Private Cls_SplashScreen As UriageSyukei.SplashScreen1 = Nothing

    ''' <summary>
    ''' Returns the first open SplashScreen1 found in Application.OpenForms. If none is open, or
    ''' enumerating the forms throws, it falls back to one cached instance that is never shown and
    ''' is recreated only after it has been disposed, so callers always get an object to call into.
    ''' </summary>
    Public ReadOnly Property SplashScreen1() As UriageSyukei.SplashScreen1
        Get
            Try
                For Each OneForm As Form In Application.OpenForms
                    If TypeOf OneForm Is UriageSyukei.SplashScreen1 Then
                        Return CType(OneForm, UriageSyukei.SplashScreen1)
                    End If
                Next
            Catch ex As Exception
            End Try
            If Cls_SplashScreen Is Nothing OrElse Cls_SplashScreen.IsDisposed Then
                Cls_SplashScreen = New UriageSyukei.SplashScreen1
            End If
            Return Cls_SplashScreen
        End Get
    End Property

End Module

End Namespace

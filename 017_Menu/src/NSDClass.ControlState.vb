Option Explicit On

Partial Public Class NSDClass
    Partial Public Class NSD_ControlStateInfo

        ''' <summary>
        ''' 画面のコントロール情報取得(SetStateStyle で拡大・縮小する元の状態を記録する)
        ''' フォームの大きさ・最小/最大サイズと、フォーム上の各コントロールの位置・大きさ・フォントを記録する
        ''' </summary>
        Public Sub GetInitState(ByVal Ref_Form As Form)

            Try

                ' Every call overwrites the stored form and its sizes, so the last form passed in
                ' becomes the one recorded.
                Cls_Form = Ref_Form
                IntCls_Form_Height = Ref_Form.Height
                IntCls_Form_Width = Ref_Form.Width
                Cls_MinimumSize = Ref_Form.MinimumSize
                Cls_MaximumSize = Ref_Form.MaximumSize
                ' The style is reset to normal together with the newly recorded baseline.
                IntCls_StateStyle = NSD_CONTROL_STATE_STYLE.STATE_NORMAL

                ' The state list starts empty on each call, which drops earlier records, while an
                ' existing not-size-change list is kept.
                Cls_StateList = New ArrayList
                If Cls_NotSizeChangeCtrlList Is Nothing Then
                    Cls_NotSizeChangeCtrlList = New ArrayList
                End If

                'メニュー・ステータスバーは記録しない(GetState の子と同じ扱い)
                For Each CtrlOne As Control In Ref_Form.Controls
                    If Not (TypeOf CtrlOne Is MenuStrip OrElse TypeOf CtrlOne Is StatusStrip) Then
                        GetState(CtrlOne, -1)
                    End If
                Next

            Catch ex As Exception
                ' A failure partway leaves only the fields and entries recorded before it.
                Exit Sub
            End Try

        End Sub

    End Class
End Class

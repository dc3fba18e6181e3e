' Keeps one lazily created shared context, reached through Current, whose CardManage property
' likewise creates a single shared CardManage on first use, so card settings are loaded from the
' database once. The private constructor leaves Current as the only way to get an instance.
Imports cydaLor


Namespace Zalvilin.MelbeRio.WinAP

    ''' <summary>
    ''' 上下文
    ''' </summary>
    Public Class MelbeRioContext

        Private Shared _cu As MelbeRioContext = Nothing
        Private Shared _cm As CardManage = Nothing

        Public Shared ReadOnly Property Current() As MelbeRioContext
            Get
                If _cu Is Nothing Then
                    _cu = New MelbeRioContext()
                End If
                Return _cu
            End Get
        End Property


        ''' <summary>
        ''' 卡号管理
        ''' </summary>
        Public ReadOnly Property CardManage() As CardManage
            Get

                If _cm Is Nothing Then
                    _cm = New CardManage()
                End If

                Return _cm

            End Get

        End Property

        Private Sub New()
        End Sub

    End Class

End Namespace

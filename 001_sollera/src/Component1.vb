Imports System.ComponentModel
Imports System.Diagnostics
Public Class Component1
    Inherits System.ComponentModel.Component

#Region " Component Designer 生成コード "

    '  コンポーネント宣言で使用
    Public Sub New(ByVal Container As System.ComponentModel.IContainer)
        ' Runs the parameterless constructor first, so the components container exists before this
        ' instance adds itself to the container it was given.
        MyClass.New()

        '  Windows.Forms クラス作成サポートに必要
        Container.Add(Me)
    End Sub

    Public Sub New()
        MyBase.New()

        '  この呼び出しは、コンポーネント デザイン サーフェイスで必要です。
        InitializeComponent()

        '  InitializeComponent() 呼び出しの後で初期
        '  化を追加
    End Sub

    '  コンポーネントは Dispose をオーバーライドしてコンポーネント
    '  の一覧をクリーンアップします。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Owned components are released only on an explicit Dispose (disposing True), not when the
        ' finalizer calls Dispose(False).
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base class cleanup runs in both cases, after any owned components are released.
        MyBase.Dispose(disposing)
    End Sub

    '  Component デザイナで必要です
    '  コンポーネントの変更には Component デザイナを使用できます。
    '  Component デザイナを使用してコードを変更しないでください。
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        components = New System.ComponentModel.Container
    End Sub

#End Region
End Class

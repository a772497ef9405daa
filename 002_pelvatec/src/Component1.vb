''' <summary>
''' Holds a save-file dialog, a PostgreSQL connection, data adapter and command, and an empty
''' dataset as one disposable component; InitializeComponent creates them, sets the connection
''' string, leaves every adapter command unset and gives the dataset a Japanese locale.
''' </summary>
Public Class Component1
    Inherits System.ComponentModel.Component

#Region " コンポーネント デザイナで生成されたコード "

    Public Sub New(ByVal Container As System.ComponentModel.IContainer)
        ' Runs the parameterless constructor first so the members exist before the container takes
        ' ownership and later disposes this component.
        MyClass.New()

        'コンポーネント デザイナ サポートに必要です。
        Container.Add(Me)
    End Sub

    Public Sub New()
        MyBase.New()

        'この呼び出しは、コンポーネント デザイナで必要です。
        InitializeComponent()

    End Sub

    'Component は dispose のオーバーライドをコンポーネント一覧をクリーンアップするように定義します。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'コンポーネント デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents NpgsqlConnection1 As Npgsql.NpgsqlConnection
    Friend WithEvents NpgsqlDataAdapter1 As Npgsql.NpgsqlDataAdapter
    Friend WithEvents NpgsqlCommand1 As Npgsql.NpgsqlCommand
    Friend WithEvents dsNayutadb1 As System.Data.DataSet
    '注意: 以下のプロシージャは、コンポーネント デザイナで必要です。
    'コンポーネント デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.NpgsqlConnection1 = New Npgsql.NpgsqlConnection
        Me.NpgsqlDataAdapter1 = New Npgsql.NpgsqlDataAdapter
        Me.NpgsqlCommand1 = New Npgsql.NpgsqlCommand
        Me.dsNayutadb1 = New System.Data.DataSet
        CType(Me.dsNayutadb1, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'NpgsqlConnection1
        '
        Me.NpgsqlConnection1.ConnectionString = "SERVER=dbserver.example;PORT=5432;USER ID=postgres;PASSWORD=<db-password>;DATABASE=nayutadb;"
        '
        'NpgsqlDataAdapter1
        '
        Me.NpgsqlDataAdapter1.DeleteCommand = Nothing
        Me.NpgsqlDataAdapter1.InsertCommand = Nothing
        Me.NpgsqlDataAdapter1.SelectCommand = Nothing
        Me.NpgsqlDataAdapter1.UpdateCommand = Nothing
        '
        'dsNayutadb1
        '
        Me.dsNayutadb1.DataSetName = "dsNayutadb"
        Me.dsNayutadb1.Locale = New System.Globalization.CultureInfo("ja-JP")
        CType(Me.dsNayutadb1, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

#End Region

End Class

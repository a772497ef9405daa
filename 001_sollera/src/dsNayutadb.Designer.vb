Partial Public Class dsNayutadb
    Inherits Global.System.Data.DataSet
    
    Private tabletbl_user As tbl_userDataTable
    
    Private tabletbl_contents_header As tbl_contents_headerDataTable
    
    Private tabletbl_contents_detail As tbl_contents_detailDataTable
    
    Private tabletbl_question As tbl_questionDataTable
    
    Private tabletbl_seiseki As tbl_seisekiDataTable
    
    Public Sub New()
        MyBase.New
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub
    
    Public ReadOnly Property tbl_user() As tbl_userDataTable
        Get
            Return Me.tabletbl_user
        End Get
    End Property
    
    Public ReadOnly Property tbl_contents_header() As tbl_contents_headerDataTable
        Get
            Return Me.tabletbl_contents_header
        End Get
    End Property
    
    Public ReadOnly Property tbl_contents_detail() As tbl_contents_detailDataTable
        Get
            Return Me.tabletbl_contents_detail
        End Get
    End Property
    
    Public ReadOnly Property tbl_question() As tbl_questionDataTable
        Get
            Return Me.tabletbl_question
        End Get
    End Property
    
    Public ReadOnly Property tbl_seiseki() As tbl_seisekiDataTable
        Get
            Return Me.tabletbl_seiseki
        End Get
    End Property
    
    Private Sub InitClass()
        Me.DataSetName = "dsNayutadb"
        Me.Locale = New Global.System.Globalization.CultureInfo("ja-JP")
        Me.tabletbl_user = New tbl_userDataTable
        MyBase.Tables.Add(Me.tabletbl_user)
        Me.tabletbl_contents_header = New tbl_contents_headerDataTable
        MyBase.Tables.Add(Me.tabletbl_contents_header)
        Me.tabletbl_contents_detail = New tbl_contents_detailDataTable
        MyBase.Tables.Add(Me.tabletbl_contents_detail)
        Me.tabletbl_question = New tbl_questionDataTable
        MyBase.Tables.Add(Me.tabletbl_question)
        Me.tabletbl_seiseki = New tbl_seisekiDataTable
        MyBase.Tables.Add(Me.tabletbl_seiseki)
    End Sub
    
    Public Delegate Sub tbl_userRowChangeEventHandler(ByVal sender As Object, ByVal e As tbl_userRowChangeEvent)
    
    
    Partial Public Class tbl_userDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        Private columnuser_code As Global.System.Data.DataColumn
        
        Private columnuser_name As Global.System.Data.DataColumn
        
        Private columnyomigana As Global.System.Data.DataColumn
        
        Private columnpassword As Global.System.Data.DataColumn
        
        Private columnseinengappi As Global.System.Data.DataColumn
        
        Private columnuser_id As Global.System.Data.DataColumn
        
        Private columnsyozoku As Global.System.Data.DataColumn
        
        Private columnmail1 As Global.System.Data.DataColumn
        
        Private columnurl1 As Global.System.Data.DataColumn
        
        Private columntel1 As Global.System.Data.DataColumn
        
        Private columnfax1 As Global.System.Data.DataColumn
        
        Private columnyubin1 As Global.System.Data.DataColumn
        
        Private columnaddress1_1 As Global.System.Data.DataColumn
        
        Private columnaddress1_2 As Global.System.Data.DataColumn
        
        Private columnaddress1_3 As Global.System.Data.DataColumn
        
        Private columnlast_access_date As Global.System.Data.DataColumn
        
        Private columntouroku_nichiji As Global.System.Data.DataColumn
        
        Private columntourokusya_code As Global.System.Data.DataColumn
        
        Private columntourokusya_name As Global.System.Data.DataColumn
        
        Private columnkoushin_nichiji As Global.System.Data.DataColumn
        
        Private columnkoushinsya_code As Global.System.Data.DataColumn
        
        Private columnkoushinsya_name As Global.System.Data.DataColumn
        
        Public Sub New()
            MyBase.New
            Me.TableName = "tbl_user"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        Friend ReadOnly Property user_codeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnuser_code
            End Get
        End Property
        
        Friend ReadOnly Property user_nameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnuser_name
            End Get
        End Property
        
        Friend ReadOnly Property yomiganaColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnyomigana
            End Get
        End Property
        
        Friend ReadOnly Property passwordColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnpassword
            End Get
        End Property
        
        Friend ReadOnly Property seinengappiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnseinengappi
            End Get
        End Property
        
        Friend ReadOnly Property user_idColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnuser_id
            End Get
        End Property
        
        Friend ReadOnly Property syozokuColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnsyozoku
            End Get
        End Property
        
        Friend ReadOnly Property mail1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnmail1
            End Get
        End Property
        
        Friend ReadOnly Property url1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnurl1
            End Get
        End Property
        
        Friend ReadOnly Property tel1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columntel1
            End Get
        End Property
        
        Friend ReadOnly Property fax1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnfax1
            End Get
        End Property
        
        Friend ReadOnly Property yubin1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnyubin1
            End Get
        End Property
        
        Friend ReadOnly Property address1_1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnaddress1_1
            End Get
        End Property
        
        Friend ReadOnly Property address1_2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnaddress1_2
            End Get
        End Property
        
        Friend ReadOnly Property address1_3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnaddress1_3
            End Get
        End Property
        
        Friend ReadOnly Property last_access_dateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnlast_access_date
            End Get
        End Property
        
        Friend ReadOnly Property touroku_nichijiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columntouroku_nichiji
            End Get
        End Property
        
        Friend ReadOnly Property tourokusya_codeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columntourokusya_code
            End Get
        End Property
        
        Friend ReadOnly Property tourokusya_nameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columntourokusya_name
            End Get
        End Property
        
        Friend ReadOnly Property koushin_nichijiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnkoushin_nichiji
            End Get
        End Property
        
        Friend ReadOnly Property koushinsya_codeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnkoushinsya_code
            End Get
        End Property
        
        Friend ReadOnly Property koushinsya_nameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnkoushinsya_name
            End Get
        End Property
        
        Public Default ReadOnly Property Item(ByVal index As Integer) As tbl_userRow
            Get
                Return CType(Me.Rows(index),tbl_userRow)
            End Get
        End Property
        
        Public Event tbl_userRowChanged As tbl_userRowChangeEventHandler
        
        Public Event tbl_userRowChanging As tbl_userRowChangeEventHandler
        
        Public Event tbl_userRowDeleted As tbl_userRowChangeEventHandler
        
        Public Event tbl_userRowDeleting As tbl_userRowChangeEventHandler
        
        Public Overloads Sub Addtbl_userRow(ByVal row As tbl_userRow)
            Me.Rows.Add(row)
        End Sub
        
        Public Overloads Function Addtbl_userRow(ByVal user_code As String, ByVal user_name As String, ByVal yomigana As String, ByVal password As String, ByVal seinengappi As String, ByVal user_id As String, ByVal syozoku As String, ByVal mail1 As String, ByVal url1 As String, ByVal tel1 As String, ByVal fax1 As String, ByVal yubin1 As String, ByVal address1_1 As String, ByVal address1_2 As String, ByVal address1_3 As String, ByVal last_access_date As String, ByVal touroku_nichiji As String, ByVal tourokusya_code As String, ByVal tourokusya_name As String, ByVal koushin_nichiji As String, ByVal koushinsya_code As String, ByVal koushinsya_name As String) As tbl_userRow
            Dim rowtbl_userRow As tbl_userRow = CType(Me.NewRow,tbl_userRow)
            Dim columnValuesArray() As Object = New Object() {user_code, user_name, yomigana, password, seinengappi, user_id, syozoku, mail1, url1, tel1, fax1, yubin1, address1_1, address1_2, address1_3, last_access_date, touroku_nichiji, tourokusya_code, tourokusya_name, koushin_nichiji, koushinsya_code, koushinsya_name}
            rowtbl_userRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowtbl_userRow)
            Return rowtbl_userRow
        End Function
        
        Public Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tbl_userDataTable = CType(MyBase.Clone,tbl_userDataTable)
            cln.InitVars
            Return cln
        End Function
        
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tbl_userDataTable
        End Function
        
        Friend Sub InitVars()
            Me.columnuser_code = MyBase.Columns("user_code")
            Me.columnuser_name = MyBase.Columns("user_name")
            Me.columnyomigana = MyBase.Columns("yomigana")
            Me.columnpassword = MyBase.Columns("password")
            Me.columnseinengappi = MyBase.Columns("seinengappi")
            Me.columnuser_id = MyBase.Columns("user_id")
            Me.columnsyozoku = MyBase.Columns("syozoku")
            Me.columnmail1 = MyBase.Columns("mail1")
            Me.columnurl1 = MyBase.Columns("url1")
            Me.columntel1 = MyBase.Columns("tel1")
            Me.columnfax1 = MyBase.Columns("fax1")
            Me.columnyubin1 = MyBase.Columns("yubin1")
            Me.columnaddress1_1 = MyBase.Columns("address1_1")
            Me.columnaddress1_2 = MyBase.Columns("address1_2")
            Me.columnaddress1_3 = MyBase.Columns("address1_3")
            Me.columnlast_access_date = MyBase.Columns("last_access_date")
            Me.columntouroku_nichiji = MyBase.Columns("touroku_nichiji")
            Me.columntourokusya_code = MyBase.Columns("tourokusya_code")
            Me.columntourokusya_name = MyBase.Columns("tourokusya_name")
            Me.columnkoushin_nichiji = MyBase.Columns("koushin_nichiji")
            Me.columnkoushinsya_code = MyBase.Columns("koushinsya_code")
            Me.columnkoushinsya_name = MyBase.Columns("koushinsya_name")
        End Sub
        
        Private Sub InitClass()
            Me.columnuser_code = New Global.System.Data.DataColumn("user_code", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnuser_code)
            Me.columnuser_name = New Global.System.Data.DataColumn("user_name", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnuser_name)
            Me.columnyomigana = New Global.System.Data.DataColumn("yomigana", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnyomigana)
            Me.columnpassword = New Global.System.Data.DataColumn("password", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpassword)
            Me.columnseinengappi = New Global.System.Data.DataColumn("seinengappi", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnseinengappi)
            Me.columnuser_id = New Global.System.Data.DataColumn("user_id", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnuser_id)
            Me.columnsyozoku = New Global.System.Data.DataColumn("syozoku", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnsyozoku)
            Me.columnmail1 = New Global.System.Data.DataColumn("mail1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnmail1)
            Me.columnurl1 = New Global.System.Data.DataColumn("url1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnurl1)
            Me.columntel1 = New Global.System.Data.DataColumn("tel1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntel1)
            Me.columnfax1 = New Global.System.Data.DataColumn("fax1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnfax1)
            Me.columnyubin1 = New Global.System.Data.DataColumn("yubin1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnyubin1)
            Me.columnaddress1_1 = New Global.System.Data.DataColumn("address1_1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnaddress1_1)
            Me.columnaddress1_2 = New Global.System.Data.DataColumn("address1_2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnaddress1_2)
            Me.columnaddress1_3 = New Global.System.Data.DataColumn("address1_3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnaddress1_3)
            Me.columnlast_access_date = New Global.System.Data.DataColumn("last_access_date", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnlast_access_date)
            Me.columntouroku_nichiji = New Global.System.Data.DataColumn("touroku_nichiji", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntouroku_nichiji)
            Me.columntourokusya_code = New Global.System.Data.DataColumn("tourokusya_code", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntourokusya_code)
            Me.columntourokusya_name = New Global.System.Data.DataColumn("tourokusya_name", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntourokusya_name)
            Me.columnkoushin_nichiji = New Global.System.Data.DataColumn("koushin_nichiji", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnkoushin_nichiji)
            Me.columnkoushinsya_code = New Global.System.Data.DataColumn("koushinsya_code", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnkoushinsya_code)
            Me.columnkoushinsya_name = New Global.System.Data.DataColumn("koushinsya_name", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnkoushinsya_name)
        End Sub
        
        Public Function Newtbl_userRow() As tbl_userRow
            Return CType(Me.NewRow,tbl_userRow)
        End Function
        
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tbl_userRow(builder)
        End Function
        
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tbl_userRow)
        End Function
        
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent tbl_userRowChanged(Me, New tbl_userRowChangeEvent(CType(e.Row,tbl_userRow), e.Action))
        End Sub
        
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent tbl_userRowChanging(Me, New tbl_userRowChangeEvent(CType(e.Row,tbl_userRow), e.Action))
        End Sub
        
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent tbl_userRowDeleted(Me, New tbl_userRowChangeEvent(CType(e.Row,tbl_userRow), e.Action))
        End Sub
        
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent tbl_userRowDeleting(Me, New tbl_userRowChangeEvent(CType(e.Row,tbl_userRow), e.Action))
        End Sub
        
        Public Sub Removetbl_userRow(ByVal row As tbl_userRow)
            Me.Rows.Remove(row)
        End Sub
        
    End Class
    
    <Global.System.Diagnostics.DebuggerStepThrough()>  _
    Partial Public Class tbl_userRow
        Inherits Global.System.Data.DataRow
        
        Private tabletbl_user As tbl_userDataTable
        
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletbl_user = CType(Me.Table,tbl_userDataTable)
        End Sub
        
        Public Property user_code() As String
            Get
                Try 
                    Return CType(Me(Me.tabletbl_user.user_codeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("値は DBNull であるため、取得できません。", e)
                End Try
            End Get
            Set
                Me(Me.tabletbl_user.user_codeColumn) = value
            End Set
        End Property
        
        Public Property user_name() As String
            Get
                Try 
                    Return CType(Me(Me.tabletbl_user.user_nameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("値は DBNull であるため、取得できません。", e)
                End Try
            End Get
            Set
                Me(Me.tabletbl_user.user_nameColumn) = value
            End Set
        End Property
        
        Public Property yomigana() As String
            Get
                Try 
                    Return CType(Me(Me.tabletbl_user.yomiganaColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("値は DBNull であるため、取得できません。", e)
                End Try
            End Get
            Set
                Me(Me.tabletbl_user.yomiganaColumn) = value
            End Set
        End Property
        
        Public Property password() As String
            Get
                Try 
                    Return CType(Me(Me.tabletbl_user.passwordColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("値は DBNull であるため、取得できません。", e)
                End Try
            End Get
            Set
                Me(Me.tabletbl_user.passwordColumn) = value
            End Set
        End Property
        
        Public Property seinengappi() As String
            Get
                Try 
                    Return CType(Me(Me.tabletbl_user.seinengappiColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("値は DBNull であるため、取得できません。", e)
                End Try
            End Get
            Set
                Me(Me.tabletbl_user.seinengappiColumn) = value
            End Set
        End Property
        
        Public Property user_id() As String
            Get
                Try 
                    Return CType(Me(Me.tabletbl_user.user_idColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("値は DBNull であるため、取得できません。", e)
                End Try
            End Get
            Set
                Me(Me.tabletbl_user.user_idColumn) = value
            End Set
        End Property
        
        Public Property syozoku() As String
            Get
                Try 
                    Return CType(Me(Me.tabletbl_user.syozokuColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("値は DBNull であるため、取得できません。", e)
                End Try
            End Get
            Set
                Me(Me.tabletbl_user.syozokuColumn) = value
            End Set
        End Property
        
        Public Property mail1() As String
            Get
                Try 
                    Return CType(Me(Me.tabletbl_user.mail1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("値は DBNull であるため、取得できません。", e)
                End Try
            End Get
            Set
                Me(Me.tabletbl_user.mail1Column) = value
            End Set
        End Property
        
        Public Property url1() As String
            Get
                Try 
                    Return CType(Me(Me.tabletbl_user.url1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("値は DBNull であるため、取得できません。", e)
                End Try
            End Get
            Set
                Me(Me.tabletbl_user.url1Column) = value
            End Set
        End Property
        
        Public Property tel1() As String
            Get
                Try 
                    Return CType(Me(Me.tabletbl_user.tel1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("値は DBNull であるため、取得できません。", e)
                End Try
            End Get
            Set
                Me(Me.tabletbl_user.tel1Column) = value
            End Set
        End Property
        
        Public Property fax1() As String
            Get
                Try 
                    Return CType(Me(Me.tabletbl_user.fax1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("値は DBNull であるため、取得できません。", e)
                End Try
            End Get
            Set
                Me(Me.tabletbl_user.fax1Column) = value
            End Set
        End Property
        
        Public Property yubin1() As String
            Get
                Try 
                    Return CType(Me(Me.tabletbl_user.yubin1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("値は DBNull であるため、取得できません。", e)
                End Try
            End Get
            Set
                Me(Me.tabletbl_user.yubin1Column) = value
            End Set
        End Property
        
        Public Property address1_1() As String
            Get
                Try 
                    Return CType(Me(Me.tabletbl_user.address1_1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("値は DBNull であるため、取得できません。", e)
                End Try
            End Get
            Set
                Me(Me.tabletbl_user.address1_1Column) = value
            End Set
        End Property
        
        Public Property address1_2() As String
            Get
                Try 
                    Return CType(Me(Me.tabletbl_user.address1_2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("値は DBNull であるため、取得できません。", e)
                End Try
            End Get
            Set
                Me(Me.tabletbl_user.address1_2Column) = value
            End Set
        End Property
        
        Public Property address1_3() As String
            Get
                Try 
                    Return CType(Me(Me.tabletbl_user.address1_3Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("値は DBNull であるため、取得できません。", e)
                End Try
            End Get
            Set
                Me(Me.tabletbl_user.address1_3Column) = value
            End Set
        End Property
        
        Public Property last_access_date() As String
            Get
                Try 
                    Return CType(Me(Me.tabletbl_user.last_access_dateColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("値は DBNull であるため、取得できません。", e)
                End Try
            End Get
            Set
                Me(Me.tabletbl_user.last_access_dateColumn) = value
            End Set
        End Property
        
        Public Property touroku_nichiji() As String
            Get
                Try 
                    Return CType(Me(Me.tabletbl_user.touroku_nichijiColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("値は DBNull であるため、取得できません。", e)
                End Try
            End Get
            Set
                Me(Me.tabletbl_user.touroku_nichijiColumn) = value
            End Set
        End Property
        
        Public Property tourokusya_code() As String
            Get
                Try 
                    Return CType(Me(Me.tabletbl_user.tourokusya_codeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("値は DBNull であるため、取得できません。", e)
                End Try
            End Get
            Set
                Me(Me.tabletbl_user.tourokusya_codeColumn) = value
            End Set
        End Property
        
        Public Property tourokusya_name() As String
            Get
                Try 
                    Return CType(Me(Me.tabletbl_user.tourokusya_nameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("値は DBNull であるため、取得できません。", e)
                End Try
            End Get
            Set
                Me(Me.tabletbl_user.tourokusya_nameColumn) = value
            End Set
        End Property
        
        Public Property koushin_nichiji() As String
            Get
                Try 
                    Return CType(Me(Me.tabletbl_user.koushin_nichijiColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("値は DBNull であるため、取得できません。", e)
                End Try
            End Get
            Set
                Me(Me.tabletbl_user.koushin_nichijiColumn) = value
            End Set
        End Property
        
        Public Property koushinsya_code() As String
            Get
                Try 
                    Return CType(Me(Me.tabletbl_user.koushinsya_codeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("値は DBNull であるため、取得できません。", e)
                End Try
            End Get
            Set
                Me(Me.tabletbl_user.koushinsya_codeColumn) = value
            End Set
        End Property
        
        Public Property koushinsya_name() As String
            Get
                Try 
                    Return CType(Me(Me.tabletbl_user.koushinsya_nameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("値は DBNull であるため、取得できません。", e)
                End Try
            End Get
            Set
                Me(Me.tabletbl_user.koushinsya_nameColumn) = value
            End Set
        End Property
        
        Public Function Isuser_codeNull() As Boolean
            Return Me.IsNull(Me.tabletbl_user.user_codeColumn)
        End Function
        
        Public Sub Setuser_codeNull()
            Me(Me.tabletbl_user.user_codeColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Function Isuser_nameNull() As Boolean
            Return Me.IsNull(Me.tabletbl_user.user_nameColumn)
        End Function
        
        Public Sub Setuser_nameNull()
            Me(Me.tabletbl_user.user_nameColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Function IsyomiganaNull() As Boolean
            Return Me.IsNull(Me.tabletbl_user.yomiganaColumn)
        End Function
        
        Public Sub SetyomiganaNull()
            Me(Me.tabletbl_user.yomiganaColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Function IspasswordNull() As Boolean
            Return Me.IsNull(Me.tabletbl_user.passwordColumn)
        End Function
        
        Public Sub SetpasswordNull()
            Me(Me.tabletbl_user.passwordColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Function IsseinengappiNull() As Boolean
            Return Me.IsNull(Me.tabletbl_user.seinengappiColumn)
        End Function
        
        Public Sub SetseinengappiNull()
            Me(Me.tabletbl_user.seinengappiColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Function Isuser_idNull() As Boolean
            Return Me.IsNull(Me.tabletbl_user.user_idColumn)
        End Function
        
        Public Sub Setuser_idNull()
            Me(Me.tabletbl_user.user_idColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Function IssyozokuNull() As Boolean
            Return Me.IsNull(Me.tabletbl_user.syozokuColumn)
        End Function
        
        Public Sub SetsyozokuNull()
            Me(Me.tabletbl_user.syozokuColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Function Ismail1Null() As Boolean
            Return Me.IsNull(Me.tabletbl_user.mail1Column)
        End Function
        
        Public Sub Setmail1Null()
            Me(Me.tabletbl_user.mail1Column) = Global.System.Convert.DBNull
        End Sub
        
        Public Function Isurl1Null() As Boolean
            Return Me.IsNull(Me.tabletbl_user.url1Column)
        End Function
        
        Public Sub Seturl1Null()
            Me(Me.tabletbl_user.url1Column) = Global.System.Convert.DBNull
        End Sub
        
        Public Function Istel1Null() As Boolean
            Return Me.IsNull(Me.tabletbl_user.tel1Column)
        End Function
        
        Public Sub Settel1Null()
            Me(Me.tabletbl_user.tel1Column) = Global.System.Convert.DBNull
        End Sub
        
        Public Function Isfax1Null() As Boolean
            Return Me.IsNull(Me.tabletbl_user.fax1Column)
        End Function
        
        Public Sub Setfax1Null()
            Me(Me.tabletbl_user.fax1Column) = Global.System.Convert.DBNull
        End Sub
        
        Public Function Isyubin1Null() As Boolean
            Return Me.IsNull(Me.tabletbl_user.yubin1Column)
        End Function
        
        Public Sub Setyubin1Null()
            Me(Me.tabletbl_user.yubin1Column) = Global.System.Convert.DBNull
        End Sub
        
        Public Function Isaddress1_1Null() As Boolean
            Return Me.IsNull(Me.tabletbl_user.address1_1Column)
        End Function
        
        Public Sub Setaddress1_1Null()
            Me(Me.tabletbl_user.address1_1Column) = Global.System.Convert.DBNull
        End Sub
        
        Public Function Isaddress1_2Null() As Boolean
            Return Me.IsNull(Me.tabletbl_user.address1_2Column)
        End Function
        
        Public Sub Setaddress1_2Null()
            Me(Me.tabletbl_user.address1_2Column) = Global.System.Convert.DBNull
        End Sub
        
        Public Function Isaddress1_3Null() As Boolean
            Return Me.IsNull(Me.tabletbl_user.address1_3Column)
        End Function
        
        Public Sub Setaddress1_3Null()
            Me(Me.tabletbl_user.address1_3Column) = Global.System.Convert.DBNull
        End Sub
        
        Public Function Islast_access_dateNull() As Boolean
            Return Me.IsNull(Me.tabletbl_user.last_access_dateColumn)
        End Function
        
        Public Sub Setlast_access_dateNull()
            Me(Me.tabletbl_user.last_access_dateColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Function Istouroku_nichijiNull() As Boolean
            Return Me.IsNull(Me.tabletbl_user.touroku_nichijiColumn)
        End Function
        
        Public Sub Settouroku_nichijiNull()
            Me(Me.tabletbl_user.touroku_nichijiColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Function Istourokusya_codeNull() As Boolean
            Return Me.IsNull(Me.tabletbl_user.tourokusya_codeColumn)
        End Function
        
        Public Sub Settourokusya_codeNull()
            Me(Me.tabletbl_user.tourokusya_codeColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Function Istourokusya_nameNull() As Boolean
            Return Me.IsNull(Me.tabletbl_user.tourokusya_nameColumn)
        End Function
        
        Public Sub Settourokusya_nameNull()
            Me(Me.tabletbl_user.tourokusya_nameColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Function Iskoushin_nichijiNull() As Boolean
            Return Me.IsNull(Me.tabletbl_user.koushin_nichijiColumn)
        End Function
        
        Public Sub Setkoushin_nichijiNull()
            Me(Me.tabletbl_user.koushin_nichijiColumn) = Global.System.Convert.DBNull
        End Sub
        
    End Class
    
    Partial Public Class tbl_contents_headerDataTable
        Inherits Global.System.Data.DataTable
        
        Private columncontents_code As Global.System.Data.DataColumn
        
        Private columncontents_name As Global.System.Data.DataColumn
        
        Private columnnaiyo As Global.System.Data.DataColumn
        
        Private columncategory1 As Global.System.Data.DataColumn
        
        Private columncategory2 As Global.System.Data.DataColumn
        
        Private columncategory3 As Global.System.Data.DataColumn
        
        Private columntantousya_code As Global.System.Data.DataColumn
        
        Private columncopyright As Global.System.Data.DataColumn
        
        Private columntouroku_nichiji As Global.System.Data.DataColumn
        
        Private columntourokusya_code As Global.System.Data.DataColumn
        
        Private columntourokusya_name As Global.System.Data.DataColumn
        
        Private columnkoushin_nichiji As Global.System.Data.DataColumn
        
        Private columnkoushinsya_code As Global.System.Data.DataColumn
        
        Private columnkoushinsya_name As Global.System.Data.DataColumn
        
        Public Sub New()
            MyBase.New
            Me.TableName = "tbl_contents_header"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        Public Default ReadOnly Property Item(ByVal index As Integer) As Global.System.Data.DataRow
            Get
                Return CType(Me.Rows(index),Global.System.Data.DataRow)
            End Get
        End Property
        
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tbl_contents_headerDataTable = CType(MyBase.Clone,tbl_contents_headerDataTable)
            cln.InitVars
            Return cln
        End Function
        
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tbl_contents_headerDataTable
        End Function
        
        Friend Sub InitVars()
            Me.columncontents_code = MyBase.Columns("contents_code")
            Me.columncontents_name = MyBase.Columns("contents_name")
            Me.columnnaiyo = MyBase.Columns("naiyo")
            Me.columncategory1 = MyBase.Columns("category1")
            Me.columncategory2 = MyBase.Columns("category2")
            Me.columncategory3 = MyBase.Columns("category3")
            Me.columntantousya_code = MyBase.Columns("tantousya_code")
            Me.columncopyright = MyBase.Columns("copyright")
            Me.columntouroku_nichiji = MyBase.Columns("touroku_nichiji")
            Me.columntourokusya_code = MyBase.Columns("tourokusya_code")
            Me.columntourokusya_name = MyBase.Columns("tourokusya_name")
            Me.columnkoushin_nichiji = MyBase.Columns("koushin_nichiji")
            Me.columnkoushinsya_code = MyBase.Columns("koushinsya_code")
            Me.columnkoushinsya_name = MyBase.Columns("koushinsya_name")
        End Sub
        
        Private Sub InitClass()
            Me.columncontents_code = New Global.System.Data.DataColumn("contents_code", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncontents_code)
            Me.columncontents_name = New Global.System.Data.DataColumn("contents_name", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncontents_name)
            Me.columnnaiyo = New Global.System.Data.DataColumn("naiyo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnnaiyo)
            Me.columncategory1 = New Global.System.Data.DataColumn("category1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncategory1)
            Me.columncategory2 = New Global.System.Data.DataColumn("category2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncategory2)
            Me.columncategory3 = New Global.System.Data.DataColumn("category3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncategory3)
            Me.columntantousya_code = New Global.System.Data.DataColumn("tantousya_code", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntantousya_code)
            Me.columncopyright = New Global.System.Data.DataColumn("copyright", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncopyright)
            Me.columntouroku_nichiji = New Global.System.Data.DataColumn("touroku_nichiji", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntouroku_nichiji)
            Me.columntourokusya_code = New Global.System.Data.DataColumn("tourokusya_code", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntourokusya_code)
            Me.columntourokusya_name = New Global.System.Data.DataColumn("tourokusya_name", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntourokusya_name)
            Me.columnkoushin_nichiji = New Global.System.Data.DataColumn("koushin_nichiji", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnkoushin_nichiji)
            Me.columnkoushinsya_code = New Global.System.Data.DataColumn("koushinsya_code", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnkoushinsya_code)
            Me.columnkoushinsya_name = New Global.System.Data.DataColumn("koushinsya_name", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnkoushinsya_name)
        End Sub
        
    End Class
    
    Partial Public Class tbl_contents_detailDataTable
        Inherits Global.System.Data.DataTable
        
        Private columncontents_code As Global.System.Data.DataColumn
        
        Private columnseqno As Global.System.Data.DataColumn
        
        Private columncontents_name As Global.System.Data.DataColumn
        
        Private columnnaiyo As Global.System.Data.DataColumn
        
        Private columnurl As Global.System.Data.DataColumn
        
        Private columnsyurui As Global.System.Data.DataColumn
        
        Private columncopyright As Global.System.Data.DataColumn
        
        Private columntouroku_nichiji As Global.System.Data.DataColumn
        
        Private columntourokusya_code As Global.System.Data.DataColumn
        
        Private columntourokusya_name As Global.System.Data.DataColumn
        
        Private columnkoushin_nichiji As Global.System.Data.DataColumn
        
        Private columnkoushinsya_code As Global.System.Data.DataColumn
        
        Private columnkoushinsya_name As Global.System.Data.DataColumn
        
        Public Sub New()
            MyBase.New
            Me.TableName = "tbl_contents_detail"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        Friend ReadOnly Property contents_codeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columncontents_code
            End Get
        End Property
        
        Friend ReadOnly Property seqnoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnseqno
            End Get
        End Property
        
        Friend ReadOnly Property contents_nameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columncontents_name
            End Get
        End Property
        
        Friend ReadOnly Property naiyoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnnaiyo
            End Get
        End Property
        
        Friend ReadOnly Property urlColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnurl
            End Get
        End Property
        
        Friend ReadOnly Property syuruiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnsyurui
            End Get
        End Property
        
        Friend ReadOnly Property copyrightColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columncopyright
            End Get
        End Property
        
        Friend ReadOnly Property touroku_nichijiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columntouroku_nichiji
            End Get
        End Property
        
        Friend ReadOnly Property tourokusya_codeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columntourokusya_code
            End Get
        End Property
        
        Friend ReadOnly Property tourokusya_nameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columntourokusya_name
            End Get
        End Property
        
        Friend ReadOnly Property koushin_nichijiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnkoushin_nichiji
            End Get
        End Property
        
        Friend ReadOnly Property koushinsya_codeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnkoushinsya_code
            End Get
        End Property
        
        Friend ReadOnly Property koushinsya_nameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnkoushinsya_name
            End Get
        End Property
        
        Public Default ReadOnly Property Item(ByVal index As Integer) As tbl_contents_detailRow
            Get
                Return CType(Me.Rows(index),tbl_contents_detailRow)
            End Get
        End Property
        
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tbl_contents_detailDataTable = CType(MyBase.Clone,tbl_contents_detailDataTable)
            cln.InitVars
            Return cln
        End Function
        
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tbl_contents_detailDataTable
        End Function
        
        Friend Sub InitVars()
            Me.columncontents_code = MyBase.Columns("contents_code")
            Me.columnseqno = MyBase.Columns("seqno")
            Me.columncontents_name = MyBase.Columns("contents_name")
            Me.columnnaiyo = MyBase.Columns("naiyo")
            Me.columnurl = MyBase.Columns("url")
            Me.columnsyurui = MyBase.Columns("syurui")
            Me.columncopyright = MyBase.Columns("copyright")
            Me.columntouroku_nichiji = MyBase.Columns("touroku_nichiji")
            Me.columntourokusya_code = MyBase.Columns("tourokusya_code")
            Me.columntourokusya_name = MyBase.Columns("tourokusya_name")
            Me.columnkoushin_nichiji = MyBase.Columns("koushin_nichiji")
            Me.columnkoushinsya_code = MyBase.Columns("koushinsya_code")
            Me.columnkoushinsya_name = MyBase.Columns("koushinsya_name")
        End Sub
        
        Private Sub InitClass()
            Me.columncontents_code = New Global.System.Data.DataColumn("contents_code", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncontents_code)
            Me.columnseqno = New Global.System.Data.DataColumn("seqno", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnseqno)
            Me.columncontents_name = New Global.System.Data.DataColumn("contents_name", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncontents_name)
            Me.columnnaiyo = New Global.System.Data.DataColumn("naiyo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnnaiyo)
            Me.columnurl = New Global.System.Data.DataColumn("url", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnurl)
            Me.columnsyurui = New Global.System.Data.DataColumn("syurui", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnsyurui)
            Me.columncopyright = New Global.System.Data.DataColumn("copyright", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncopyright)
            Me.columntouroku_nichiji = New Global.System.Data.DataColumn("touroku_nichiji", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntouroku_nichiji)
            Me.columntourokusya_code = New Global.System.Data.DataColumn("tourokusya_code", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntourokusya_code)
            Me.columntourokusya_name = New Global.System.Data.DataColumn("tourokusya_name", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntourokusya_name)
            Me.columnkoushin_nichiji = New Global.System.Data.DataColumn("koushin_nichiji", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnkoushin_nichiji)
            Me.columnkoushinsya_code = New Global.System.Data.DataColumn("koushinsya_code", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnkoushinsya_code)
            Me.columnkoushinsya_name = New Global.System.Data.DataColumn("koushinsya_name", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnkoushinsya_name)
        End Sub
        
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tbl_contents_detailRow(builder)
        End Function
        
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tbl_contents_detailRow)
        End Function
        
    End Class
    
    <Global.System.Diagnostics.DebuggerStepThrough()>  _
    Partial Public Class tbl_contents_detailRow
        Inherits Global.System.Data.DataRow
        
        Private tabletbl_contents_detail As tbl_contents_detailDataTable
        
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletbl_contents_detail = CType(Me.Table,tbl_contents_detailDataTable)
        End Sub
        
        Public Property contents_code() As String
            Get
                Try 
                    Return CType(Me(Me.tabletbl_contents_detail.contents_codeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("値は DBNull であるため、取得できません。", e)
                End Try
            End Get
            Set
                Me(Me.tabletbl_contents_detail.contents_codeColumn) = value
            End Set
        End Property
        
        Public Property seqno() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletbl_contents_detail.seqnoColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("値は DBNull であるため、取得できません。", e)
                End Try
            End Get
            Set
                Me(Me.tabletbl_contents_detail.seqnoColumn) = value
            End Set
        End Property
        
        Public Property contents_name() As String
            Get
                Try 
                    Return CType(Me(Me.tabletbl_contents_detail.contents_nameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("値は DBNull であるため、取得できません。", e)
                End Try
            End Get
            Set
                Me(Me.tabletbl_contents_detail.contents_nameColumn) = value
            End Set
        End Property
        
        Public Property naiyo() As String
            Get
                Try 
                    Return CType(Me(Me.tabletbl_contents_detail.naiyoColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("値は DBNull であるため、取得できません。", e)
                End Try
            End Get
            Set
                Me(Me.tabletbl_contents_detail.naiyoColumn) = value
            End Set
        End Property
        
        Public Property url() As String
            Get
                Try 
                    Return CType(Me(Me.tabletbl_contents_detail.urlColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("値は DBNull であるため、取得できません。", e)
                End Try
            End Get
            Set
                Me(Me.tabletbl_contents_detail.urlColumn) = value
            End Set
        End Property
        
        Public Property syurui() As String
            Get
                Try 
                    Return CType(Me(Me.tabletbl_contents_detail.syuruiColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("値は DBNull であるため、取得できません。", e)
                End Try
            End Get
            Set
                Me(Me.tabletbl_contents_detail.syuruiColumn) = value
            End Set
        End Property
        
        Public Property copyright() As String
            Get
                Try 
                    Return CType(Me(Me.tabletbl_contents_detail.copyrightColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("値は DBNull であるため、取得できません。", e)
                End Try
            End Get
            Set
                Me(Me.tabletbl_contents_detail.copyrightColumn) = value
            End Set
        End Property
        
        Public Property touroku_nichiji() As String
            Get
                Try 
                    Return CType(Me(Me.tabletbl_contents_detail.touroku_nichijiColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("値は DBNull であるため、取得できません。", e)
                End Try
            End Get
            Set
                Me(Me.tabletbl_contents_detail.touroku_nichijiColumn) = value
            End Set
        End Property
        
        Public Property tourokusya_code() As String
            Get
                Try 
                    Return CType(Me(Me.tabletbl_contents_detail.tourokusya_codeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("値は DBNull であるため、取得できません。", e)
                End Try
            End Get
            Set
                Me(Me.tabletbl_contents_detail.tourokusya_codeColumn) = value
            End Set
        End Property
        
        Public Property tourokusya_name() As String
            Get
                Try 
                    Return CType(Me(Me.tabletbl_contents_detail.tourokusya_nameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("値は DBNull であるため、取得できません。", e)
                End Try
            End Get
            Set
                Me(Me.tabletbl_contents_detail.tourokusya_nameColumn) = value
            End Set
        End Property
        
        Public Property koushin_nichiji() As String
            Get
                Try 
                    Return CType(Me(Me.tabletbl_contents_detail.koushin_nichijiColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("値は DBNull であるため、取得できません。", e)
                End Try
            End Get
            Set
                Me(Me.tabletbl_contents_detail.koushin_nichijiColumn) = value
            End Set
        End Property
        
        Public Property koushinsya_code() As String
            Get
                Try 
                    Return CType(Me(Me.tabletbl_contents_detail.koushinsya_codeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("値は DBNull であるため、取得できません。", e)
                End Try
            End Get
            Set
                Me(Me.tabletbl_contents_detail.koushinsya_codeColumn) = value
            End Set
        End Property
        
        Public Property koushinsya_name() As String
            Get
                Try 
                    Return CType(Me(Me.tabletbl_contents_detail.koushinsya_nameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("値は DBNull であるため、取得できません。", e)
                End Try
            End Get
            Set
                Me(Me.tabletbl_contents_detail.koushinsya_nameColumn) = value
            End Set
        End Property
        
    End Class
    
    Partial Public Class tbl_questionDataTable
        Inherits Global.System.Data.DataTable
        
        Private columncontents_code As Global.System.Data.DataColumn
        
        Private columnseqno As Global.System.Data.DataColumn
        
        Private columnmondai_bangou As Global.System.Data.DataColumn
        
        Private columnmondai_seqno As Global.System.Data.DataColumn
        
        Private columnmondai_title As Global.System.Data.DataColumn
        
        Private columnmondaibun As Global.System.Data.DataColumn
        
        Private columntensu As Global.System.Data.DataColumn
        
        Private columnseikai As Global.System.Data.DataColumn
        
        Private columndummy1 As Global.System.Data.DataColumn
        
        Private columndummy2 As Global.System.Data.DataColumn
        
        Private columndummy3 As Global.System.Data.DataColumn
        
        Private columndummy4 As Global.System.Data.DataColumn
        
        Private columnurl As Global.System.Data.DataColumn
        
        Private columnsetsumeibun As Global.System.Data.DataColumn
        
        Private columntouroku_nichiji As Global.System.Data.DataColumn
        
        Private columntourokusya_code As Global.System.Data.DataColumn
        
        Private columntourokusya_name As Global.System.Data.DataColumn
        
        Private columnkoushin_nichiji As Global.System.Data.DataColumn
        
        Private columnkoushinsya_code As Global.System.Data.DataColumn
        
        Private columnkoushinsya_name As Global.System.Data.DataColumn
        
        Public Sub New()
            MyBase.New
            Me.TableName = "tbl_question"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        Friend ReadOnly Property contents_codeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columncontents_code
            End Get
        End Property
        
        Friend ReadOnly Property seqnoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnseqno
            End Get
        End Property
        
        Friend ReadOnly Property mondai_bangouColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnmondai_bangou
            End Get
        End Property
        
        Friend ReadOnly Property mondai_seqnoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnmondai_seqno
            End Get
        End Property
        
        Friend ReadOnly Property mondai_titleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnmondai_title
            End Get
        End Property
        
        Friend ReadOnly Property mondaibunColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnmondaibun
            End Get
        End Property
        
        Friend ReadOnly Property tensuColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columntensu
            End Get
        End Property
        
        Friend ReadOnly Property seikaiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnseikai
            End Get
        End Property
        
        Friend ReadOnly Property dummy1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columndummy1
            End Get
        End Property
        
        Friend ReadOnly Property dummy2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columndummy2
            End Get
        End Property
        
        Friend ReadOnly Property dummy3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columndummy3
            End Get
        End Property
        
        Friend ReadOnly Property dummy4Column() As Global.System.Data.DataColumn
            Get
                Return Me.columndummy4
            End Get
        End Property
        
        Friend ReadOnly Property urlColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnurl
            End Get
        End Property
        
        Friend ReadOnly Property setsumeibunColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnsetsumeibun
            End Get
        End Property
        
        Friend ReadOnly Property touroku_nichijiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columntouroku_nichiji
            End Get
        End Property
        
        Friend ReadOnly Property tourokusya_codeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columntourokusya_code
            End Get
        End Property
        
        Friend ReadOnly Property tourokusya_nameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columntourokusya_name
            End Get
        End Property
        
        Friend ReadOnly Property koushin_nichijiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnkoushin_nichiji
            End Get
        End Property
        
        Friend ReadOnly Property koushinsya_codeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnkoushinsya_code
            End Get
        End Property
        
        Friend ReadOnly Property koushinsya_nameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnkoushinsya_name
            End Get
        End Property
        
        Public Default ReadOnly Property Item(ByVal index As Integer) As tbl_questionRow
            Get
                Return CType(Me.Rows(index),tbl_questionRow)
            End Get
        End Property
        
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tbl_questionDataTable = CType(MyBase.Clone,tbl_questionDataTable)
            cln.InitVars
            Return cln
        End Function
        
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tbl_questionDataTable
        End Function
        
        Friend Sub InitVars()
            Me.columncontents_code = MyBase.Columns("contents_code")
            Me.columnseqno = MyBase.Columns("seqno")
            Me.columnmondai_bangou = MyBase.Columns("mondai_bangou")
            Me.columnmondai_seqno = MyBase.Columns("mondai_seqno")
            Me.columnmondai_title = MyBase.Columns("mondai_title")
            Me.columnmondaibun = MyBase.Columns("mondaibun")
            Me.columntensu = MyBase.Columns("tensu")
            Me.columnseikai = MyBase.Columns("seikai")
            Me.columndummy1 = MyBase.Columns("dummy1")
            Me.columndummy2 = MyBase.Columns("dummy2")
            Me.columndummy3 = MyBase.Columns("dummy3")
            Me.columndummy4 = MyBase.Columns("dummy4")
            Me.columnurl = MyBase.Columns("url")
            Me.columnsetsumeibun = MyBase.Columns("setsumeibun")
            Me.columntouroku_nichiji = MyBase.Columns("touroku_nichiji")
            Me.columntourokusya_code = MyBase.Columns("tourokusya_code")
            Me.columntourokusya_name = MyBase.Columns("tourokusya_name")
            Me.columnkoushin_nichiji = MyBase.Columns("koushin_nichiji")
            Me.columnkoushinsya_code = MyBase.Columns("koushinsya_code")
            Me.columnkoushinsya_name = MyBase.Columns("koushinsya_name")
        End Sub
        
        Private Sub InitClass()
            Me.columncontents_code = New Global.System.Data.DataColumn("contents_code", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncontents_code)
            Me.columnseqno = New Global.System.Data.DataColumn("seqno", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnseqno)
            Me.columnmondai_bangou = New Global.System.Data.DataColumn("mondai_bangou", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnmondai_bangou)
            Me.columnmondai_seqno = New Global.System.Data.DataColumn("mondai_seqno", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnmondai_seqno)
            Me.columnmondai_title = New Global.System.Data.DataColumn("mondai_title", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnmondai_title)
            Me.columnmondaibun = New Global.System.Data.DataColumn("mondaibun", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnmondaibun)
            Me.columntensu = New Global.System.Data.DataColumn("tensu", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntensu)
            Me.columnseikai = New Global.System.Data.DataColumn("seikai", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnseikai)
            Me.columndummy1 = New Global.System.Data.DataColumn("dummy1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndummy1)
            Me.columndummy2 = New Global.System.Data.DataColumn("dummy2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndummy2)
            Me.columndummy3 = New Global.System.Data.DataColumn("dummy3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndummy3)
            Me.columndummy4 = New Global.System.Data.DataColumn("dummy4", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndummy4)
            Me.columnurl = New Global.System.Data.DataColumn("url", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnurl)
            Me.columnsetsumeibun = New Global.System.Data.DataColumn("setsumeibun", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnsetsumeibun)
            Me.columntouroku_nichiji = New Global.System.Data.DataColumn("touroku_nichiji", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntouroku_nichiji)
            Me.columntourokusya_code = New Global.System.Data.DataColumn("tourokusya_code", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntourokusya_code)
            Me.columntourokusya_name = New Global.System.Data.DataColumn("tourokusya_name", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntourokusya_name)
            Me.columnkoushin_nichiji = New Global.System.Data.DataColumn("koushin_nichiji", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnkoushin_nichiji)
            Me.columnkoushinsya_code = New Global.System.Data.DataColumn("koushinsya_code", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnkoushinsya_code)
            Me.columnkoushinsya_name = New Global.System.Data.DataColumn("koushinsya_name", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnkoushinsya_name)
        End Sub
        
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tbl_questionRow(builder)
        End Function
        
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tbl_questionRow)
        End Function
        
    End Class
    
    <Global.System.Diagnostics.DebuggerStepThrough()>  _
    Partial Public Class tbl_questionRow
        Inherits Global.System.Data.DataRow
        
        Private tabletbl_question As tbl_questionDataTable
        
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletbl_question = CType(Me.Table,tbl_questionDataTable)
        End Sub
        
        Public Property contents_code() As String
            Get
                Try 
                    Return CType(Me(Me.tabletbl_question.contents_codeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("値は DBNull であるため、取得できません。", e)
                End Try
            End Get
            Set
                Me(Me.tabletbl_question.contents_codeColumn) = value
            End Set
        End Property
        
        Public Property seqno() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletbl_question.seqnoColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("値は DBNull であるため、取得できません。", e)
                End Try
            End Get
            Set
                Me(Me.tabletbl_question.seqnoColumn) = value
            End Set
        End Property
        
        Public Property mondai_bangou() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletbl_question.mondai_bangouColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("値は DBNull であるため、取得できません。", e)
                End Try
            End Get
            Set
                Me(Me.tabletbl_question.mondai_bangouColumn) = value
            End Set
        End Property
        
        Public Property mondai_seqno() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletbl_question.mondai_seqnoColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("値は DBNull であるため、取得できません。", e)
                End Try
            End Get
            Set
                Me(Me.tabletbl_question.mondai_seqnoColumn) = value
            End Set
        End Property
        
        Public Property mondai_title() As String
            Get
                Try 
                    Return CType(Me(Me.tabletbl_question.mondai_titleColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("値は DBNull であるため、取得できません。", e)
                End Try
            End Get
            Set
                Me(Me.tabletbl_question.mondai_titleColumn) = value
            End Set
        End Property
        
        Public Property mondaibun() As String
            Get
                Try 
                    Return CType(Me(Me.tabletbl_question.mondaibunColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("値は DBNull であるため、取得できません。", e)
                End Try
            End Get
            Set
                Me(Me.tabletbl_question.mondaibunColumn) = value
            End Set
        End Property
        
        Public Property tensu() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletbl_question.tensuColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("値は DBNull であるため、取得できません。", e)
                End Try
            End Get
            Set
                Me(Me.tabletbl_question.tensuColumn) = value
            End Set
        End Property
        
        Public Property seikai() As String
            Get
                Try 
                    Return CType(Me(Me.tabletbl_question.seikaiColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("値は DBNull であるため、取得できません。", e)
                End Try
            End Get
            Set
                Me(Me.tabletbl_question.seikaiColumn) = value
            End Set
        End Property
        
        Public Property dummy1() As String
            Get
                Try 
                    Return CType(Me(Me.tabletbl_question.dummy1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("値は DBNull であるため、取得できません。", e)
                End Try
            End Get
            Set
                Me(Me.tabletbl_question.dummy1Column) = value
            End Set
        End Property
        
        Public Property dummy2() As String
            Get
                Try 
                    Return CType(Me(Me.tabletbl_question.dummy2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("値は DBNull であるため、取得できません。", e)
                End Try
            End Get
            Set
                Me(Me.tabletbl_question.dummy2Column) = value
            End Set
        End Property
        
        Public Property dummy3() As String
            Get
                Try 
                    Return CType(Me(Me.tabletbl_question.dummy3Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("値は DBNull であるため、取得できません。", e)
                End Try
            End Get
            Set
                Me(Me.tabletbl_question.dummy3Column) = value
            End Set
        End Property
        
        Public Property dummy4() As String
            Get
                Try 
                    Return CType(Me(Me.tabletbl_question.dummy4Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("値は DBNull であるため、取得できません。", e)
                End Try
            End Get
            Set
                Me(Me.tabletbl_question.dummy4Column) = value
            End Set
        End Property
        
        Public Property url() As String
            Get
                Try 
                    Return CType(Me(Me.tabletbl_question.urlColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("値は DBNull であるため、取得できません。", e)
                End Try
            End Get
            Set
                Me(Me.tabletbl_question.urlColumn) = value
            End Set
        End Property
        
        Public Property setsumeibun() As String
            Get
                Try 
                    Return CType(Me(Me.tabletbl_question.setsumeibunColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("値は DBNull であるため、取得できません。", e)
                End Try
            End Get
            Set
                Me(Me.tabletbl_question.setsumeibunColumn) = value
            End Set
        End Property
        
        Public Property touroku_nichiji() As String
            Get
                Try 
                    Return CType(Me(Me.tabletbl_question.touroku_nichijiColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("値は DBNull であるため、取得できません。", e)
                End Try
            End Get
            Set
                Me(Me.tabletbl_question.touroku_nichijiColumn) = value
            End Set
        End Property
        
        Public Property tourokusya_code() As String
            Get
                Try 
                    Return CType(Me(Me.tabletbl_question.tourokusya_codeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("値は DBNull であるため、取得できません。", e)
                End Try
            End Get
            Set
                Me(Me.tabletbl_question.tourokusya_codeColumn) = value
            End Set
        End Property
        
        Public Property tourokusya_name() As String
            Get
                Try 
                    Return CType(Me(Me.tabletbl_question.tourokusya_nameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("値は DBNull であるため、取得できません。", e)
                End Try
            End Get
            Set
                Me(Me.tabletbl_question.tourokusya_nameColumn) = value
            End Set
        End Property
        
        Public Property koushin_nichiji() As String
            Get
                Try 
                    Return CType(Me(Me.tabletbl_question.koushin_nichijiColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("値は DBNull であるため、取得できません。", e)
                End Try
            End Get
            Set
                Me(Me.tabletbl_question.koushin_nichijiColumn) = value
            End Set
        End Property
        
        Public Property koushinsya_code() As String
            Get
                Try 
                    Return CType(Me(Me.tabletbl_question.koushinsya_codeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("値は DBNull であるため、取得できません。", e)
                End Try
            End Get
            Set
                Me(Me.tabletbl_question.koushinsya_codeColumn) = value
            End Set
        End Property
        
        Public Property koushinsya_name() As String
            Get
                Try 
                    Return CType(Me(Me.tabletbl_question.koushinsya_nameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("値は DBNull であるため、取得できません。", e)
                End Try
            End Get
            Set
                Me(Me.tabletbl_question.koushinsya_nameColumn) = value
            End Set
        End Property
        
    End Class
    
    Partial Public Class tbl_seisekiDataTable
        Inherits Global.System.Data.DataTable
        
        Private columncontents_code As Global.System.Data.DataColumn
        
        Private columnseqno As Global.System.Data.DataColumn
        
        Private columnmondai_bangou As Global.System.Data.DataColumn
        
        Private columnuser_code As Global.System.Data.DataColumn
        
        Private columnkaisu As Global.System.Data.DataColumn
        
        Private columntensu As Global.System.Data.DataColumn
        
        Private columntouroku_nichiji As Global.System.Data.DataColumn
        
        Private columntourokusya_code As Global.System.Data.DataColumn
        
        Private columntourokusya_name As Global.System.Data.DataColumn
        
        Private columnkoushin_nichiji As Global.System.Data.DataColumn
        
        Private columnkoushinsya_code As Global.System.Data.DataColumn
        
        Private columnkoushinsya_name As Global.System.Data.DataColumn
        
        Public Sub New()
            MyBase.New
            Me.TableName = "tbl_seiseki"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        Friend ReadOnly Property contents_codeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columncontents_code
            End Get
        End Property
        
        Friend ReadOnly Property seqnoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnseqno
            End Get
        End Property
        
        Friend ReadOnly Property mondai_bangouColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnmondai_bangou
            End Get
        End Property
        
        Friend ReadOnly Property user_codeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnuser_code
            End Get
        End Property
        
        Friend ReadOnly Property kaisuColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnkaisu
            End Get
        End Property
        
        Friend ReadOnly Property tensuColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columntensu
            End Get
        End Property
        
        Friend ReadOnly Property touroku_nichijiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columntouroku_nichiji
            End Get
        End Property
        
        Friend ReadOnly Property tourokusya_codeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columntourokusya_code
            End Get
        End Property
        
        Friend ReadOnly Property tourokusya_nameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columntourokusya_name
            End Get
        End Property
        
        Friend ReadOnly Property koushin_nichijiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnkoushin_nichiji
            End Get
        End Property
        
        Friend ReadOnly Property koushinsya_codeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnkoushinsya_code
            End Get
        End Property
        
        Friend ReadOnly Property koushinsya_nameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnkoushinsya_name
            End Get
        End Property
        
        Public Default ReadOnly Property Item(ByVal index As Integer) As tbl_seisekiRow
            Get
                Return CType(Me.Rows(index),tbl_seisekiRow)
            End Get
        End Property
        
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tbl_seisekiDataTable = CType(MyBase.Clone,tbl_seisekiDataTable)
            cln.InitVars
            Return cln
        End Function
        
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tbl_seisekiDataTable
        End Function
        
        Friend Sub InitVars()
            Me.columncontents_code = MyBase.Columns("contents_code")
            Me.columnseqno = MyBase.Columns("seqno")
            Me.columnmondai_bangou = MyBase.Columns("mondai_bangou")
            Me.columnuser_code = MyBase.Columns("user_code")
            Me.columnkaisu = MyBase.Columns("kaisu")
            Me.columntensu = MyBase.Columns("tensu")
            Me.columntouroku_nichiji = MyBase.Columns("touroku_nichiji")
            Me.columntourokusya_code = MyBase.Columns("tourokusya_code")
            Me.columntourokusya_name = MyBase.Columns("tourokusya_name")
            Me.columnkoushin_nichiji = MyBase.Columns("koushin_nichiji")
            Me.columnkoushinsya_code = MyBase.Columns("koushinsya_code")
            Me.columnkoushinsya_name = MyBase.Columns("koushinsya_name")
        End Sub
        
        Private Sub InitClass()
            Me.columncontents_code = New Global.System.Data.DataColumn("contents_code", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncontents_code)
            Me.columnseqno = New Global.System.Data.DataColumn("seqno", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnseqno)
            Me.columnmondai_bangou = New Global.System.Data.DataColumn("mondai_bangou", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnmondai_bangou)
            Me.columnuser_code = New Global.System.Data.DataColumn("user_code", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnuser_code)
            Me.columnkaisu = New Global.System.Data.DataColumn("kaisu", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnkaisu)
            Me.columntensu = New Global.System.Data.DataColumn("tensu", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntensu)
            Me.columntouroku_nichiji = New Global.System.Data.DataColumn("touroku_nichiji", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntouroku_nichiji)
            Me.columntourokusya_code = New Global.System.Data.DataColumn("tourokusya_code", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntourokusya_code)
            Me.columntourokusya_name = New Global.System.Data.DataColumn("tourokusya_name", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntourokusya_name)
            Me.columnkoushin_nichiji = New Global.System.Data.DataColumn("koushin_nichiji", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnkoushin_nichiji)
            Me.columnkoushinsya_code = New Global.System.Data.DataColumn("koushinsya_code", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnkoushinsya_code)
            Me.columnkoushinsya_name = New Global.System.Data.DataColumn("koushinsya_name", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnkoushinsya_name)
        End Sub
        
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tbl_seisekiRow(builder)
        End Function
        
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tbl_seisekiRow)
        End Function
        
    End Class
    
    <Global.System.Diagnostics.DebuggerStepThrough()>  _
    Partial Public Class tbl_seisekiRow
        Inherits Global.System.Data.DataRow
        
        Private tabletbl_seiseki As tbl_seisekiDataTable
        
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletbl_seiseki = CType(Me.Table,tbl_seisekiDataTable)
        End Sub
        
        Public Property contents_code() As String
            Get
                Try 
                    Return CType(Me(Me.tabletbl_seiseki.contents_codeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("値は DBNull であるため、取得できません。", e)
                End Try
            End Get
            Set
                Me(Me.tabletbl_seiseki.contents_codeColumn) = value
            End Set
        End Property
        
        Public Property seqno() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletbl_seiseki.seqnoColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("値は DBNull であるため、取得できません。", e)
                End Try
            End Get
            Set
                Me(Me.tabletbl_seiseki.seqnoColumn) = value
            End Set
        End Property
        
        Public Property mondai_bangou() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletbl_seiseki.mondai_bangouColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("値は DBNull であるため、取得できません。", e)
                End Try
            End Get
            Set
                Me(Me.tabletbl_seiseki.mondai_bangouColumn) = value
            End Set
        End Property
        
        Public Property user_code() As String
            Get
                Try 
                    Return CType(Me(Me.tabletbl_seiseki.user_codeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("値は DBNull であるため、取得できません。", e)
                End Try
            End Get
            Set
                Me(Me.tabletbl_seiseki.user_codeColumn) = value
            End Set
        End Property
        
        Public Property kaisu() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletbl_seiseki.kaisuColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("値は DBNull であるため、取得できません。", e)
                End Try
            End Get
            Set
                Me(Me.tabletbl_seiseki.kaisuColumn) = value
            End Set
        End Property
        
        Public Property tensu() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletbl_seiseki.tensuColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("値は DBNull であるため、取得できません。", e)
                End Try
            End Get
            Set
                Me(Me.tabletbl_seiseki.tensuColumn) = value
            End Set
        End Property
        
        Public Property touroku_nichiji() As String
            Get
                Try 
                    Return CType(Me(Me.tabletbl_seiseki.touroku_nichijiColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("値は DBNull であるため、取得できません。", e)
                End Try
            End Get
            Set
                Me(Me.tabletbl_seiseki.touroku_nichijiColumn) = value
            End Set
        End Property
        
        Public Property tourokusya_code() As String
            Get
                Try 
                    Return CType(Me(Me.tabletbl_seiseki.tourokusya_codeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("値は DBNull であるため、取得できません。", e)
                End Try
            End Get
            Set
                Me(Me.tabletbl_seiseki.tourokusya_codeColumn) = value
            End Set
        End Property
        
        Public Property tourokusya_name() As String
            Get
                Try 
                    Return CType(Me(Me.tabletbl_seiseki.tourokusya_nameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("値は DBNull であるため、取得できません。", e)
                End Try
            End Get
            Set
                Me(Me.tabletbl_seiseki.tourokusya_nameColumn) = value
            End Set
        End Property
        
        Public Property koushin_nichiji() As String
            Get
                Try 
                    Return CType(Me(Me.tabletbl_seiseki.koushin_nichijiColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("値は DBNull であるため、取得できません。", e)
                End Try
            End Get
            Set
                Me(Me.tabletbl_seiseki.koushin_nichijiColumn) = value
            End Set
        End Property
        
        Public Property koushinsya_code() As String
            Get
                Try 
                    Return CType(Me(Me.tabletbl_seiseki.koushinsya_codeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("値は DBNull であるため、取得できません。", e)
                End Try
            End Get
            Set
                Me(Me.tabletbl_seiseki.koushinsya_codeColumn) = value
            End Set
        End Property
        
        Public Property koushinsya_name() As String
            Get
                Try 
                    Return CType(Me(Me.tabletbl_seiseki.koushinsya_nameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("値は DBNull であるため、取得できません。", e)
                End Try
            End Get
            Set
                Me(Me.tabletbl_seiseki.koushinsya_nameColumn) = value
            End Set
        End Property
        
    End Class
    
    <Global.System.Diagnostics.DebuggerStepThrough()>  _
    Public Class tbl_userRowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As tbl_userRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        Public Sub New(ByVal row As tbl_userRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        Public ReadOnly Property Row() As tbl_userRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
End Class

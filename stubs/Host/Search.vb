' Stand-in for the host's search framework: a plug-in's search provider declares its
' parameters, the host fills in their values, and the provider turns them into a WHERE text
' with DbParameters (GetSQLWhere) and its rows into a result list.
Imports System.Data.Common
Imports TORTERIO.Security.DRARALIOSecurity

Namespace TORTERIO.Search
    Public Interface ISearchParameter
        Enum Dataxs
            none = 0
            Jahr = 1
            pnr = 2
        End Enum

        Enum Operand
            standard = 0
            earr = 1
            bgleich = 2
            kgleich = 3
        End Enum

        ReadOnly Property Name As String
        ReadOnly Property DisplayName As String
        ReadOnly Property DataType As Type
        ReadOnly Property SQLColumn As String
        ReadOnly Property DataxsType As Dataxs
        Property SQLOperand As Operand
        Property Value As Object
    End Interface

    Public Class SearchParameter
        Implements ISearchParameter

        Private ReadOnly m_name As String
        Private ReadOnly m_displayName As String
        Private ReadOnly m_dataType As Type
        Private ReadOnly m_sqlColumn As String
        Private ReadOnly m_dataxs As ISearchParameter.Dataxs

        Public Sub New(name As String, displayName As String, dataType As Type, defaultValue As String, visible As Boolean, Optional sqlColumn As String = Nothing)
            Me.New(name, displayName, dataType, ISearchParameter.Dataxs.none, sqlColumn)
            Value = If(defaultValue = "", Nothing, defaultValue)
        End Sub

        Public Sub New(name As String, displayName As String, dataType As Type, dataxs As ISearchParameter.Dataxs, description As String, visible As Boolean, Optional sqlColumn As String = Nothing)
            Me.New(name, displayName, dataType, dataxs, sqlColumn)
        End Sub

        Public Sub New(name As String, displayName As String, dataType As Type, defaultValue As Object, searchType As SearchTypeEnum, sqlColumn As String)
            Me.New(name, displayName, dataType, ISearchParameter.Dataxs.none, sqlColumn)
            Value = defaultValue
        End Sub

        Private Sub New(name As String, displayName As String, dataType As Type, dataxs As ISearchParameter.Dataxs, sqlColumn As String)
            m_name = name
            m_displayName = displayName
            m_dataType = dataType
            m_dataxs = dataxs
            m_sqlColumn = If(String.IsNullOrEmpty(sqlColumn), name, sqlColumn)
        End Sub

        Public ReadOnly Property Name As String Implements ISearchParameter.Name
            Get
                Return m_name
            End Get
        End Property

        Public ReadOnly Property DisplayName As String Implements ISearchParameter.DisplayName
            Get
                Return m_displayName
            End Get
        End Property

        Public ReadOnly Property DataType As Type Implements ISearchParameter.DataType
            Get
                Return m_dataType
            End Get
        End Property

        Public ReadOnly Property SQLColumn As String Implements ISearchParameter.SQLColumn
            Get
                Return m_sqlColumn
            End Get
        End Property

        Public ReadOnly Property DataxsType As ISearchParameter.Dataxs Implements ISearchParameter.DataxsType
            Get
                Return m_dataxs
            End Get
        End Property

        Public Property SQLOperand As ISearchParameter.Operand Implements ISearchParameter.SQLOperand
        Public Property Value As Object Implements ISearchParameter.Value
    End Class

    Public Interface ISearchResultList
        ReadOnly Property Columns As List(Of SearchResultColumn)
        ReadOnly Property Data As DataTable
    End Interface

    Public Class SearchResultColumn
        Public Property Name As String
        Public Property Caption As String
        Public Property DataType As Type
        Public Property Visible As Boolean
    End Class

    Public Class SearchResult
        Implements ISearchResultList

        Public ReadOnly Property Columns As New List(Of SearchResultColumn) Implements ISearchResultList.Columns
        Public Property Data As DataTable Implements ISearchResultList.Data
    End Class

    Public MustInherit Class SearchProviderBase
        Protected m_Id As Guid
        Protected m_Name As String
        Protected m_DisplayName As String
        Protected m_Description As String
        Protected m_PluginName As String
        Protected m_PluginIcon As Image
        Protected m_SortDateColumn As String
        Protected m_ItemIDColumn As String
        Protected m_ItemTitleColumn As String
        Protected m_Parameters As List(Of ISearchParameter)

        Public ReadOnly Property Parameters As List(Of ISearchParameter)
            Get
                Return m_Parameters
            End Get
        End Property

        Public MustOverride Function Search(parameter As List(Of ISearchParameter)) As ISearchResultList

        ''' <summary>One condition per parameter with a value, on its SQL column: bgleich &gt;=,
        ''' kgleich &lt;=, earr =, otherwise LIKE '%value%' for text and = for the rest. Year and
        ''' PNR placeholders are replaced; every value becomes a parameter made by the factory.
        ''' The conditions are joined by AND when andJoin is set, else by OR.</summary>
        Protected Function GetSQLWhere(parameter As List(Of ISearchParameter), andJoin As Boolean,
                                       factory As Func(Of String, Object, DbParameter)) As Tuple(Of String, List(Of DbParameter))
            Dim conditions As New List(Of String)
            Dim pars As New List(Of DbParameter)
            For Each p In parameter
                If p.Value Is Nothing OrElse Convert.ToString(p.Value) = "" Then Continue For
                Dim value As Object = p.Value
                If TypeOf value Is String Then value = ReplacePlaceholders(CStr(value), p.DataxsType)
                If p.DataType Is GetType(Boolean) Then value = If(CBool(value), 1, 0)
                Dim name = "@sp" & pars.Count
                Dim op As String
                Select Case p.SQLOperand
                    Case ISearchParameter.Operand.bgleich : op = " >= "
                    Case ISearchParameter.Operand.kgleich : op = " <= "
                    Case ISearchParameter.Operand.earr : op = " = "
                    Case Else
                        If p.DataType Is GetType(String) Then
                            op = " LIKE "
                            value = "%" & CStr(value) & "%"
                        Else
                            op = " = "
                        End If
                End Select
                conditions.Add(p.SQLColumn & op & name)
                pars.Add(factory(name, value))
            Next
            Return Tuple.Create(String.Join(If(andJoin, " AND ", " OR "), conditions), pars)
        End Function

        Private Shared Function ReplacePlaceholders(value As String, dataxs As ISearchParameter.Dataxs) As String
            Select Case dataxs
                Case ISearchParameter.Dataxs.Jahr
                    Return value.Replace("$VORJAHR$", (Now.Year - 1).ToString()).Replace("$NACHJAHR$", (Now.Year + 1).ToString()).Replace("$JAHR$", Now.Year.ToString())
                Case ISearchParameter.Dataxs.pnr
                    Return value.Replace("$PNR$", DRARALIOSecurityProvider.CurrentUser.PNR)
            End Select
            Return value
        End Function

        Protected Sub AddResultColumn(result As SearchResult, name As String, caption As String, dataType As Type, visible As Boolean)
            result.Columns.Add(New SearchResultColumn With {.Name = name, .Caption = caption, .DataType = dataType, .Visible = visible})
        End Sub

        Protected Sub DataToResult(dt As DataTable, result As SearchResult)
            result.Data = dt
        End Sub
    End Class
End Namespace

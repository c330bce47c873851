Imports System.Data.SqlClient
Module mdlGenel
    ''' <summary>
    ''' mdlAyar fills and saves these Shared fields through reflection, keyed by field name.
    ''' Renaming a field orphans its saved line, and each field's type must convert from text.
    ''' </summary>
    Public Class ErpAyar
        Public Shared Sunucu As String = ""
        Public Shared Veritabani As String = ""
        Public Shared Kullanici As String = ""
        Public Shared Parola As String = ""
        Public Shared FisTipi As String = ""
        Public Shared KasaKodu As String = ""
        Public Shared FaturaTipi As String = ""
        Public Shared eFaturaTipi As String = ""
        Public Shared eArsivmi As Boolean = False
        Public Shared IskontoGorunmesin As Boolean = False
        Public Shared FisLimit As Decimal = 0
    End Class

    Public Class GenAyar
        Public Shared VergiNo As String = ""
        Public Shared OKCSeriNo As String = ""
        Public Shared WindowsBaslangic As Boolean = False
    End Class

    Public Class FisUrunBilg
        Public Shared AciklamaVarmi As Boolean = False
        Public Shared KodVarmi As Boolean = False
        Public Shared SinifVarmi As Boolean = False
        Public Shared StokSinifi As String = ""
    End Class

    ' frmArama'da seçilen satır; çağıran form okur.
    Public SecilenSatir As DataGridViewRow

    ' ERP veritabanı bağlantısı; Acik True ise açılmış olarak döner.
    Public Function conn(Acik As Boolean) As SqlConnection
        ' Each call builds a new connection from the current ErpAyar values, so a changed setting
        ' applies on the next call.
        Dim cn As New SqlConnection("Server=" & ErpAyar.Sunucu & ";Database=" & ErpAyar.Veritabani & ";User Id=" & ErpAyar.Kullanici & ";Password=" & ErpAyar.Parola & ";")
        If Acik Then cn.Open()
        Return cn
    End Function

    ' Hata olursa Nothing döner; çağıranlar IsNothing ile bakar.
    Public Function GDTable(sql As String, cn As SqlConnection) As DataTable
        Try
            Dim dt As New DataTable
            ' Fill opens a closed connection itself, and Finally closes it either way, so callers
            ' may pass conn(False) or conn(True).
            Using da As New SqlDataAdapter(sql, cn)
                da.Fill(dt)
            End Using
            Return dt
        Catch ex As Exception
            ' Any error, a failed open included, is discarded and shows only as Nothing.
            Return Nothing
        Finally
            cn.Close()
        End Try
    End Function

    Public Function GDRow(sql As String, cn As SqlConnection) As DataRow
        Dim dt As DataTable = GDTable(sql, cn)
        ' A failed query and an empty result both give Nothing, so callers cannot tell them apart.
        If IsNothing(dt) OrElse dt.Rows.Count = 0 Then Return Nothing
        Return dt.Rows(0)
    End Function

    Public Function Sorgu(sql As String, cn As SqlConnection) As Boolean
        Try
            ' The connection is opened only if needed and always closed afterwards; any error
            ' gives False with no message.
            If cn.State <> ConnectionState.Open Then cn.Open()
            Using cmd As New SqlCommand(sql, cn)
                cmd.ExecuteNonQuery()
            End Using
            Return True
        Catch ex As Exception
            Return False
        Finally
            cn.Close()
        End Try
    End Function
End Module

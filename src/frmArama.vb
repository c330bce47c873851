''' <summary>
''' Shows a search dialog. The caller fills SqlKolonlar, sqlTablo and the optional sqlWhrAND and
''' flags before the form loads. Load builds the uppercased, header-aliased select list once. Each
''' search ORs a LIKE test over those same columns and shows the result in the grid. Enter or a
''' double-click on the grid stores the selected row in SecilenSatir and closes the form. With
''' AramaGelsin set, the search runs at load with the current text.
''' </summary>
Public Class frmArama
    Public SqlKolonlar As New ArrayList
    Public sqlTablo As String
    Public sqlWhrAND As String
    Public AramaGelsin As Boolean = False
    Public DistinctVarmi As Boolean = False
    Dim sqlstr As String


    Private Sub btnBul_Click(sender As Object, e As EventArgs) Handles btnBul.Click
        ' The OR group is parenthesised so the sqlWhrAND filter applies to every match, e.g.
        ' "where ( sadi like '%ali%' or ssoyadi like '%ali%') and " followed by sqlWhrAND.
        Dim dt As DataTable = GDTable("select " & IIf(DistinctVarmi, "Distinct ", " ") & sqlstr & " from " & sqlTablo & " where (" & AramaOlustur() & ")" & _
                     IIf(sqlWhrAND = "", "", " and " & sqlWhrAND), conn(False))

        DataGridView1.DataSource = dt
        DataGridView1.Focus()

    End Sub

    Private Function AramaOlustur() As String
        AramaOlustur = ""
        ' Quotes are doubled so the typed text stays inside the SQL string literal.
        Dim aranan As String = Replace(txtBul.Text, "'", "''")
        For Each sKolon As String In SqlKolonlar
            AramaOlustur = AramaOlustur & IIf(Len(AramaOlustur) > 0, " or ", " ") & sKolon & " like '%" & aranan & "%'"
        Next
    End Function

    Private Sub DataGridView1_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        If DataGridView1.SelectedRows.Count = 0 Then Exit Sub
        SecilenSatir = DataGridView1.SelectedRows(0)
        Me.Close()
    End Sub

    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub
    Private Sub DataGridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles DataGridView1.KeyDown
        ' The double-click handler never reads its event args, so Nothing is passed.
        If e.KeyCode = Keys.Enter Then DataGridView1_CellDoubleClick(sender, Nothing)
    End Sub

    Private Sub txtBul_GotFocus(sender As Object, e As EventArgs) Handles txtBul.GotFocus
        txtBul.SelectAll()
    End Sub

    Private Sub txtBul_KeyDown(sender As Object, e As KeyEventArgs) Handles txtBul.KeyDown
        If e.KeyCode = Keys.Enter Then btnBul_Click(sender, e)
    End Sub

    Private Sub frmArama_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        If AramaGelsin Then DataGridView1.Focus()
    End Sub

    Private Sub frmArama_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
    End Sub

    Private Sub frmArama_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' sqlstr must be built here before any search runs, so SqlKolonlar has to be filled before
        ' the form loads.
        sqlstr = ""
        For Each sKolon As String In SqlKolonlar
            ' For example, "sadi" becomes "Upper(sadi) as [Adı]", and an unmapped column keeps its
            ' own name as the alias.
            sqlstr = sqlstr & IIf(Len(sqlstr) > 0, ",", "") & "Upper(" & sKolon & ") as " & Baslik_Bul(sKolon)
        Next

        If AramaGelsin Then
            btnBul_Click(sender, e)
            DataGridView1.Focus()
        End If
    End Sub

    Private Function Baslik_Bul(AlanAdi As String)
        Baslik_Bul = AlanAdi
        Select Case AlanAdi
            Case "lkodu", "skodu" : Baslik_Bul = "[Kodu]"
            Case "sAciklama" : Baslik_Bul = "[Açıklama]"
            Case "sadi" : Baslik_Bul = "[Adı]"
            Case "ssoyadi" : Baslik_Bul = "[Soyadı]"
            Case "sAciklama1" : Baslik_Bul = "[Velisi]"
            Case "sGsm" : Baslik_Bul = "[Cep Telefonu]"
        End Select
    End Function
End Class

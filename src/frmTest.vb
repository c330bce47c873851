''' <summary>
''' Builds one sale through FormTray.dll: Button1 opens a receipt or one of three invoice kinds
''' chosen in ComboBox3, Button2 sells an item, Button3 takes a cash or card payment, Button4 and
''' Button5 pay the rest, and Button6 calls cancelFR. Only Button1 resets the running totals toplam
''' and odeme, so Button5's remaining amount counts from the last Button1 click. Errors while
''' opening are shown in FormTray.lblDurum and end the handler; errors from the other calls are not
''' caught here.
''' </summary>
Public Class frmTest
    ''' <summary>
    ''' toplam sums item prices sent by Button2, and odeme sums payments taken by Button3.
    ''' </summary>
    Dim toplam, odeme As Decimal
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        toplam = 0
        odeme = 0
        ' If the text matches no case, nothing is opened, but both totals have still been reset.
        Select Case ComboBox3.Text
            Case "FİŞ" 'Fiş
                Try
                    FormTray.dll.openReceipt(1, False)
                Catch ex As Exception
                    FormTray.lblDurum.Text = ex.Message
                    Exit Sub
                End Try
            ' The three invoice cases differ only in grupNo and taxno (1/2, 2/1, 3/1); the other
            ' arguments are the same fixed values.
            Case "FATURA" 'Fatura
                Dim custCode As Integer = 1
                Dim grupNo As Integer = 1
                Dim taxno As Integer = 2
                Dim tarih As DateTime = Now
                Dim adres As String = "1234567890"
                Dim tel As String = "123456"
                Try
                    FormTray.dll.openInvoice(tarih, adres, tel, custCode, grupNo, taxno)

                Catch ex As Exception
                    FormTray.lblDurum.Text = ex.Message
                    Exit Sub
                End Try
            Case "E-FATURA" 'E-Fatura
                Dim custCode As Integer = 1
                Dim grupNo As Integer = 2
                Dim taxno As Integer = 1
                Dim tarih As DateTime = Now
                Dim adres As String = "1234567890"
                Dim tel As String = "123456"
                Try
                    FormTray.dll.openInvoice(tarih, adres, tel, custCode, grupNo, taxno)
                Catch ex As Exception
                    FormTray.lblDurum.Text = ex.Message
                    Exit Sub
                End Try
            Case "E-ARŞİV FATURA" 'E-Arşiv Fatura
                Dim custCode As Integer = 1
                Dim grupNo As Integer = 3
                Dim taxno As Integer = 1
                Dim tarih As DateTime = Now
                Dim adres As String = "1234567890"
                Dim tel As String = "123456"
                Try
                    FormTray.dll.openInvoice(tarih, adres, tel, custCode, grupNo, taxno)
                Catch ex As Exception
                    FormTray.lblDurum.Text = ex.Message
                    Exit Sub
                End Try
        End Select
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If IsNumeric(TextBox3.Text) = True Then
            FormTray.dll.SellDep(1111, TextBox1.Text, Decimal.Parse(TextBox3.Text), 129, 1)
            ' The total grows only after SellDep returns without throwing.
            toplam += CDec(TextBox3.Text)
        Else
            MsgBox("Fiyat Giriniz")
        End If

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        If IsNumeric(TextBox2.Text) = False Then
            MsgBox("Tutar Giriniz")
            Exit Sub
        End If
        Select Case ComboBox2.Text
            ' Only the first two list items are matched; any other selection sends nothing and
            ' leaves odeme unchanged.
            Case ComboBox2.Items.Item(0)
                FormTray.dll.payInCash(CDec(TextBox2.Text))
                odeme += TextBox2.Text
            Case ComboBox2.Items.Item(1)
                FormTray.dll.payWithBankCard(CDec(TextBox2.Text))
                odeme += TextBox2.Text
        End Select



    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' This payment uses TSubtotal's result and does not update odeme.
        FormTray.dll.payInCash(FormTray.dll.TSubtotal(True, True, 0, False))
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click

        ' For example, with items 10 and 5.50 and 6 paid, the card is charged 9.50; odeme is not
        ' updated afterwards.
        FormTray.dll.payWithBankCard(toplam - odeme)
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        FormTray.dll.cancelFR()
    End Sub

    Private Sub frmTest_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

    End Sub
End Class
